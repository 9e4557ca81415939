/*
 * Gives service versions value semantics over one integer. Equality and GetHashCode compare
 * m_value, and an explicit int conversion exposes it for use as an array index.
 */
namespace GallaRen.Service {
    public class ServiceVersion
    {
        int m_value;

        protected ServiceVersion(int _value)
        {
            m_value = _value;
        }

        public override int GetHashCode()
        {
            return m_value.GetHashCode();
        }

        public override bool Equals(object obj)
        {
            // Equals also requires the same runtime type, while == compares values only. Two
            // different subclasses with equal values are therefore == but not Equals.
            if (obj == null || GetType() != obj.GetType())
                return false;
            ServiceVersion rhs = (ServiceVersion) obj;
            return m_value == rhs.m_value;
        }

        public static bool operator ==(ServiceVersion lhs, ServiceVersion rhs)
        {
            if (ReferenceEquals(lhs, rhs))
                return true;
            if ((object) lhs == null || (object) rhs == null)
                return false;
            return lhs.m_value == rhs.m_value;
        }

        public static bool operator !=(ServiceVersion lhs, ServiceVersion rhs)
        {
            return !(lhs == rhs);
        }

        public static explicit operator int(ServiceVersion version)
        {
            // Casting a null reference throws NullReferenceException.
            return version.m_value;
        }
    }
}
