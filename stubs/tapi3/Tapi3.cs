// Stand-in for TAPI 3 (tapi3lib, the Windows telephony API, not on this machine): only the address
// translation that 004_ValtaZa (TapiSingleton, Address) calls. It works from the dialing-location
// settings where Windows keeps them, in the registry under
// HKLM\Software\Microsoft\Windows\CurrentVersion\Telephony:
//   Locations: CurrentID; Locations\Location<ID>: AreaCode, Country (country id), OutsideAccess,
//   LongDistanceAccess.
//   Country List\<country id>: CountryCode, SameAreaRule, LongDistanceRule, InternationalRule
//   (digits, with E = country code, F = area code, G = subscriber number).
// With no location there, it uses one location with ValtaZa's own fallback values (country code 33,
// no area code, outside and long-distance access "0"), and rules "G", "0FG" and "00EFG" for a
// country missing from the list. With no country list there, its list is the country calling codes
// that ITU-T E.164 assigns (Windows ships such a list).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Text;
using Microsoft.Win32;

namespace tapi3lib
{
    /// <summary>A 1-based collection, as TAPI hands them out.</summary>
    public class ITCollection : IEnumerable
    {
        private readonly IList m_items;
        internal ITCollection(IList items) { m_items = items; }
        public int Count { get { return m_items.Count; } }
        public object this[int index] { get { return m_items[index - 1]; } }
        public IEnumerator GetEnumerator() { return m_items.GetEnumerator(); }
    }

    public class ITLocationInfo
    {
        public int PermanentLocationID { get; internal set; }
        public int CountryID { get; internal set; }
        public int CountryCode { get; internal set; }
        public string CityCode { get; internal set; }
        public string LocalAccessCode { get; internal set; }
        public string LongDistanceAccessCode { get; internal set; }
    }

    public class ITAddressTranslationInfo
    {
        public string DialableString { get; internal set; }
        public int TranslationResults { get; internal set; }
    }

    public class ITAddressTranslation
    {
        internal const string TelephonyKey = @"Software\Microsoft\Windows\CurrentVersion\Telephony";
        private const int LINEERR_INVALCOUNTRYCODE = unchecked((int)0x80040013);
        private const int LINEERR_INVALADDRESS = unchecked((int)0x80040007);
        private const int CANONICAL = 0x1, INTERNATIONAL = 0x2, LONGDISTANCE = 0x4, LOCAL = 0x8;
        private const int FORCELOCAL = 0x4, FORCELD = 0x8;

        /// <summary>The dialing locations, read from the registry each time.</summary>
        public ITCollection Locations
        {
            get
            {
                var list = new List<ITLocationInfo>();
                using (RegistryKey locations = Registry.LocalMachine.OpenSubKey(TelephonyKey + @"\Locations"))
                {
                    if (locations != null)
                        foreach (string name in locations.GetSubKeyNames())
                            using (RegistryKey key = locations.OpenSubKey(name))
                            {
                                int id;
                                if (!name.StartsWith("Location") || !int.TryParse(name.Substring(8), out id)) continue;
                                int countryId = Convert.ToInt32(key.GetValue("Country", 0));
                                list.Add(new ITLocationInfo
                                {
                                    PermanentLocationID = id,
                                    CountryID = countryId,
                                    CountryCode = Convert.ToInt32(CountryValue(countryId, "CountryCode", countryId)),
                                    CityCode = (string)key.GetValue("AreaCode", ""),
                                    LocalAccessCode = (string)key.GetValue("OutsideAccess", ""),
                                    LongDistanceAccessCode = (string)key.GetValue("LongDistanceAccess", "")
                                });
                            }
                }
                return new ITCollection(list);
            }
        }

        private static object CountryValue(int countryId, string name, object fallback)
        {
            using (RegistryKey key = Registry.LocalMachine.OpenSubKey(TelephonyKey + @"\Country List\" + countryId))
                return key == null ? fallback : key.GetValue(name, fallback);
        }

        private ITLocationInfo CurrentLocation()
        {
            int current = -1;
            using (RegistryKey locations = Registry.LocalMachine.OpenSubKey(TelephonyKey + @"\Locations"))
                if (locations != null) current = Convert.ToInt32(locations.GetValue("CurrentID", -1));
            foreach (ITLocationInfo location in Locations)
                if (location.PermanentLocationID == current) return location;
            return new ITLocationInfo { CountryID = 33, CountryCode = 33, CityCode = "", LocalAccessCode = "0", LongDistanceAccessCode = "0" };
        }

        /// <summary>The country calling codes assigned in ITU-T E.164, the country list when the
        /// registry holds none.</summary>
        private static readonly int[] CountryCodes =
        {
            1, 7, 20, 27, 30, 31, 32, 33, 34, 36, 39, 40, 41, 43, 44, 45, 46, 47, 48, 49,
            51, 52, 53, 54, 55, 56, 57, 58, 60, 61, 62, 63, 64, 65, 66, 81, 82, 84, 86,
            90, 91, 92, 93, 94, 95, 98,
            211, 212, 213, 216, 218, 220, 221, 222, 223, 224, 225, 226, 227, 228, 229,
            230, 231, 232, 233, 234, 235, 236, 237, 238, 239, 240, 241, 242, 243, 244, 245,
            246, 247, 248, 249, 250, 251, 252, 253, 254, 255, 256, 257, 258, 260, 261, 262,
            263, 264, 265, 266, 267, 268, 269, 290, 291, 297, 298, 299,
            350, 351, 352, 353, 354, 355, 356, 357, 358, 359, 370, 371, 372, 373, 374, 375,
            376, 377, 378, 379, 380, 381, 382, 383, 385, 386, 387, 389, 420, 421, 423,
            500, 501, 502, 503, 504, 505, 506, 507, 508, 509, 590, 591, 592, 593, 594, 595,
            596, 597, 598, 599,
            670, 672, 673, 674, 675, 676, 677, 678, 679, 680, 681, 682, 683, 685, 686, 687,
            688, 689, 690, 691, 692,
            800, 808, 850, 852, 853, 855, 856, 870, 880, 881, 882, 883, 886, 888,
            960, 961, 962, 963, 964, 965, 966, 967, 968, 970, 971, 972, 973, 974, 975, 976,
            977, 979, 992, 993, 994, 995, 996, 998
        };

        /// <summary>The country id whose list entry has this country code, or -1; the code itself when
        /// the registry has no country list and the code is assigned.</summary>
        private static int CountryIdOf(int countryCode)
        {
            using (RegistryKey list = Registry.LocalMachine.OpenSubKey(TelephonyKey + @"\Country List"))
            {
                if (list == null) return Array.IndexOf(CountryCodes, countryCode) < 0 ? -1 : countryCode;
                foreach (string name in list.GetSubKeyNames())
                    using (RegistryKey key = list.OpenSubKey(name))
                        if (Convert.ToInt32(key.GetValue("CountryCode", -1)) == countryCode) return int.Parse(name);
            }
            return -1;
        }

        /// <summary>
        /// Turns a canonical address "+CC (area) number" into the string to dial from the current
        /// location; any other address is dialled as it is.
        /// </summary>
        public ITAddressTranslationInfo TranslateAddress(string pAddressToTranslate, int lCard, int lTranslateOptions)
        {
            string address = (pAddressToTranslate ?? "").Trim();
            if (!address.StartsWith("+"))
                return new ITAddressTranslationInfo { DialableString = address, TranslationResults = 0 };

            int i = 1;
            while (i < address.Length && char.IsDigit(address[i])) i++;
            int countryCode;
            if (i == 1 || i > 4 || !int.TryParse(address.Substring(1, i - 1), out countryCode) || CountryIdOf(countryCode) < 0)
                throw new COMException("Invalid country code", LINEERR_INVALCOUNTRYCODE);
            string rest = address.Substring(i).Trim();
            string area = "";
            if (rest.StartsWith("("))
            {
                int close = rest.IndexOf(')');
                if (close < 0) throw new COMException("Invalid address", LINEERR_INVALADDRESS);
                area = Digits(rest.Substring(1, close - 1));
                rest = rest.Substring(close + 1);
            }
            string subscriber = Digits(rest);

            ITLocationInfo here = CurrentLocation();
            int result;
            string rule, access;
            if (countryCode != here.CountryCode)
            {
                result = INTERNATIONAL;
                rule = (string)CountryValue(here.CountryID, "InternationalRule", "00EFG");
                access = here.LongDistanceAccessCode;
            }
            else if ((lTranslateOptions & FORCELD) != 0 || ((lTranslateOptions & FORCELOCAL) == 0 && area.Length > 0 && area != here.CityCode))
            {
                result = LONGDISTANCE;
                rule = (string)CountryValue(here.CountryID, "LongDistanceRule", "0FG");
                access = here.LongDistanceAccessCode;
            }
            else
            {
                result = LOCAL;
                rule = (string)CountryValue(here.CountryID, "SameAreaRule", "G");
                access = here.LocalAccessCode;
            }
            var dialable = new StringBuilder(access);
            foreach (char c in rule)
            {
                if (c == 'E') dialable.Append(countryCode);
                else if (c == 'F') dialable.Append(area);
                else if (c == 'G') dialable.Append(subscriber);
                else if (char.IsDigit(c)) dialable.Append(c);
            }
            return new ITAddressTranslationInfo { DialableString = dialable.ToString(), TranslationResults = CANONICAL | result };
        }

        private static string Digits(string s)
        {
            var sb = new StringBuilder();
            foreach (char c in s) if (char.IsDigit(c) || c == '*' || c == '#') sb.Append(c);
            return sb.ToString();
        }

        /// <summary>Windows shows the dialing-location dialog here; there is no such dialog.</summary>
        public void TranslateDialog(int hwndOwner, string pAddressIn) { }
    }

    /// <summary>The TAPI object: one address, which translates.</summary>
    public class TAPI
    {
        private ITCollection m_addresses;
        public void Initialize() { m_addresses = new ITCollection(new[] { new ITAddressTranslation() }); }
        public void Shutdown() { m_addresses = null; }
        public ITCollection Addresses
        {
            get
            {
                if (m_addresses == null) throw new COMException("TAPI not initialized", unchecked((int)0x80040010));
                return m_addresses;
            }
        }
    }
}
