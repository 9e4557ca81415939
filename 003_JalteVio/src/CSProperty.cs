/*
 * Abstract property value with per-privilege access rights packed into one integer, plus change
 * tracking against a stored snapshot. Subclasses supply the value through UntypedValue, which the
 * base class uses in HasChanged, SyncProperty and ToString. The type is exposed to COM with a dual
 * class interface, while most members are hidden from COM.
 */
using System;
using System.Text;
using System.Runtime;
using System.Runtime.InteropServices;

namespace JalteVio
{
	[ClassInterface(ClassInterfaceType.AutoDual), ComVisible(true)]
	[Guid("5562B598-DA79-4cea-B8CC-E80895889AE3")]
	public abstract class CSProperty: IDisposable
	{
		public const int	PROPERTY_NC						=	0;
		public const int	PROPERTY_READ					=	1 << 0;
		public const int	PROPERTY_WRITE					=	1 << 1;

		public const int	PRIVILAGE_USER					=	0;
		public const int	PRIVILAGE_ADMIN					=	1;
		public const int	PRIVILAGE_NETWORK				=	2;

		/// <summary>
		/// Each privilege level owns two bits of the mask, read in the lower and write in the
		/// upper: user bits 0 and 1, admin 2 and 3, network 4 and 5. So PROPERTY_READ_ADMIN is 1
		/// &lt;&lt; 2 = 4 and PROPERTY_WRITE_NETWORK is 2 &lt;&lt; 4 = 32.
		/// </summary>
		public const int	PROPERTY_READ_USER				=	PROPERTY_READ << (PRIVILAGE_USER * 2);
		public const int	PROPERTY_WRITE_USER				=	PROPERTY_WRITE << (PRIVILAGE_USER * 2);
		private const int	ACCESS_MASK_USER				=	PROPERTY_READ_USER | PROPERTY_WRITE_USER;
		private const int	ACCESS_SHIFT_USER				=	PRIVILAGE_USER * 2;

		public const int	PROPERTY_READ_ADMIN				=	PROPERTY_READ << (PRIVILAGE_ADMIN * 2);
		public const int	PROPERTY_WRITE_ADMIN			=	PROPERTY_WRITE << (PRIVILAGE_ADMIN * 2);
		private const int	ACCESS_MASK_ADMIN				=	PROPERTY_READ_ADMIN | PROPERTY_WRITE_ADMIN;
		private const int	ACCESS_SHIFT_ADMIN				=	PRIVILAGE_ADMIN * 2;

		public const int	PROPERTY_READ_NETWORK			=	PROPERTY_READ << (PRIVILAGE_NETWORK * 2);
		public const int	PROPERTY_WRITE_NETWORK			=	PROPERTY_WRITE << (PRIVILAGE_NETWORK * 2);
		private const int	ACCESS_MASK_NETWORK				=	PROPERTY_READ_NETWORK | PROPERTY_WRITE_NETWORK;
		private const int	ACCESS_SHIFT_NETWORK			=	PRIVILAGE_NETWORK * 2;

		/// <summary>
		/// PROPERTY_READ_ALL is 1 | 4 | 16 = 21 and PROPERTY_WRITE_ALL is 2 | 8 | 32 = 42.
		/// </summary>
		public const int	PROPERTY_READ_ALL				=	PROPERTY_READ_USER | PROPERTY_READ_ADMIN | PROPERTY_READ_NETWORK;
		public const int	PROPERTY_WRITE_ALL				=	PROPERTY_WRITE_USER | PROPERTY_WRITE_ADMIN | PROPERTY_WRITE_NETWORK;
		/// <summary>
		/// Who may read a value: its owner only, or other users too.
		/// </summary>
		public enum PropertyValuePlace
		{
			/// <summary>
			/// PRIVATE is 2, user write only; PUBLIC_TO_OTHERS is 21, read at all three levels.
			/// </summary>
			PRIVATE = PROPERTY_WRITE_USER,
			PUBLIC_TO_OTHERS = PROPERTY_READ_ALL
		}
		
		protected CSProperty()
		{
			m_iAvailability = 0;
			m_bOptional = false;
		}

		//implementation of IDisposable

		public void Dispose()
		{
			// Clearing the mask leaves the property neither readable nor writable at any level;
			// the finalizer runs the same reset.
			this.m_iAvailability = 0;
		}

		~CSProperty()
		{
			this.Dispose();
		}

		public int Availability
		{
			get
			{
				return this.m_iAvailability;
			}
			set
			{
				this.m_iAvailability = value;
			}
		}

		
		[ComVisible(false)]
		protected abstract object UntypedValue
		{
			get;
		}

		[ComVisible(false)]
		public bool Optional
		{
			get
			{
				return this.m_bOptional;
			}
		}

		/// <summary>
		/// A property never synced counts as changed; otherwise the snapshot is compared with the
		/// current value by Equals, so boxed value types compare by value. UnSyncProperty makes the
		/// next call return true.
		/// </summary>
		[ComVisible(false)]
		public bool HasChanged()
		{
			bool result;
			if (m_previousValue == null)
				result = true;
			else
				result = !this.m_previousValue.Equals(this.UntypedValue);
			return result;
		}
		
		[ComVisible(false)]
		public void SyncProperty()
		{
			m_previousValue = this.UntypedValue;
		}

		[ComVisible(false)]
		public void UnSyncProperty()
		{
			m_previousValue = null;
		}

		/// <summary>
		/// Example: availability 38 (user write 2, admin read 4, network write 32) gives the value
		/// followed by ", user: write, admin: read, network: write". A pair with both bits set
		/// yields 3 and prints as nc.
		/// </summary>
		[ComVisible(false)]
		public override string ToString()
		{
			int i, availabilityForPrivilage;
			string[] privilageLabel = { "user", "admin", "network" };
			StringBuilder result = new StringBuilder(this.UntypedValue.ToString(), 64);
			result.Append(", ");
			for (i = 0; i < 3; ++i)
			{
				availabilityForPrivilage = this.AvailabilityForPrivilageLevel(i);
				result.Append(privilageLabel[i]);
				result.Append(": ");
				switch (availabilityForPrivilage)
				{
					case PROPERTY_READ :
						result.Append("read");
						break;
					case PROPERTY_WRITE :
						result.Append("write");
						break;
					default :
						result.Append("nc");
						break;
				}
				if (i < 2)
				{
					result.Append(", ");
				}
			}
			return result.ToString();
		}

		[ComVisible(false)]
		public bool IsReadable(int privilageLevel)
		{
			return (this.AvailabilityForPrivilageLevel(privilageLevel) != PROPERTY_NC);
		}

		[ComVisible(false)]
		public bool IsWritable(int privilageLevel)
		{
			return (this.AvailabilityForPrivilageLevel(privilageLevel) == PROPERTY_WRITE);
		}

		/// <summary>
		/// Masks the level's two bits and shifts them down to 0 to 3: 0 none, 1 read, 2 write, 3
		/// both. For 38 and admin, (12 &amp; 38) &gt;&gt; 2 = 1. An unknown level gives
		/// PROPERTY_NC. IsReadable accepts any non-zero pair, IsWritable only exactly 2.
		/// </summary>
		[ComVisible(false)]
		public int AvailabilityForPrivilageLevel(int privilageLevel)
		{
			int result = PROPERTY_NC;
			switch (privilageLevel)
			{
				case PRIVILAGE_USER :
					result = (ACCESS_MASK_USER & this.Availability) >> ACCESS_SHIFT_USER;
					break;
				case PRIVILAGE_ADMIN :
					result = (ACCESS_MASK_ADMIN & this.Availability) >> ACCESS_SHIFT_ADMIN;
					break;
				case PRIVILAGE_NETWORK :
					result = (ACCESS_MASK_NETWORK & this.Availability) >> ACCESS_SHIFT_NETWORK;
					break;
			}
			return result;
		}
		
		
		/// <summary>
		/// Static forms of the same checks, working on a raw availability value without an
		/// instance.
		/// </summary>
		[ComVisible(false)]
		public static bool IsReadable(int availability, int privilageLevel)
		{
			return (AvailabilityForPrivilageLevel(availability, privilageLevel) != PROPERTY_NC);
		}
		
		[ComVisible(false)]
		public static bool IsWritable(int availability, int privilageLevel)
		{
			return (AvailabilityForPrivilageLevel(availability, privilageLevel) == PROPERTY_WRITE);
		}
		
		[ComVisible(false)]
		private static int AvailabilityForPrivilageLevel(int availability, int privilageLevel)
		{
			int result = PROPERTY_NC;
			switch (privilageLevel)
			{
				case PRIVILAGE_USER :
					result = (ACCESS_MASK_USER & availability) >> ACCESS_SHIFT_USER;
					break;
				case PRIVILAGE_ADMIN :
					result = (ACCESS_MASK_ADMIN & availability) >> ACCESS_SHIFT_ADMIN;
					break;
				case PRIVILAGE_NETWORK :
					result = (ACCESS_MASK_NETWORK & availability) >> ACCESS_SHIFT_NETWORK;
					break;
			}
			return result;
		}


		//fields
		protected int m_iAvailability;
		protected bool m_bOptional;
		private object m_previousValue;
	}
}
