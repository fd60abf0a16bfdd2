/*
 * Queries every culture known to the runtime through CultureInfo.GetCultures with
 * CultureTypes.AllCultures.
 */
using System.Globalization;
using Microsoft.VisualBasic;

namespace IXRERIA.LANG.Language
{
    public static class ModCutureFunctions
    {
        public static void GetCultures()
        {
            var allCultureInfo = CultureInfo.GetCultures(CultureTypes.AllCultures);
        }
    }
}
