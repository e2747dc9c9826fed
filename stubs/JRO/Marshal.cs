// STAND-IN for one member of the framework's Marshal: ReleaseComObject, which Mono refuses for any
// object that is not a COM object ("Value must be a Com object"), and so for the JRO stand-in's
// JetEngine (stubs/JRO). Compiled as source into ComDB (C#), where it is preferred to the
// framework's type (warning CS0436). The stand-in holds no COM reference: the count left is 0.
namespace System.Runtime.InteropServices
{
    internal static class Marshal
    {
        public static int ReleaseComObject(object o)
        {
            if (o == null) throw new ArgumentNullException(nameof(o));
            return 0;
        }
    }
}
