/*
 * Holds one static Log shared by the logging calls across these classes.
 */
using TorviRen;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace almeVel
{
    [StandardModule]
    internal sealed class Log_const
    {
        public static Log MyGLog = new Log();
    }
}
