/*
 * Offers two fixed instances, VERSION_1 and VERSION_2, wrapping ServiceVersion numbers 0 and 1;
 * the private constructor prevents creating any others.
 */
using GallaRen.Service;

namespace JalteVio.PhoneServiceWrapper
{
    public class PhoneServiceVersion: ServiceVersion
    {
        private PhoneServiceVersion(int version): base(version)
        {
        }

        public static PhoneServiceVersion VERSION_1 = new PhoneServiceVersion(0);
        public static PhoneServiceVersion VERSION_2 = new PhoneServiceVersion(1);
    }
}
