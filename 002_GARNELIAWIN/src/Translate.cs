using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace GARNELIA.WIN
{
    /// <summary>
    /// Translation helpers of the silent setup: _T translates and fills %1..%n, _P, _NT and _C only
    /// fill them (_C marks a constant, _NT a text that is not translated).
    /// </summary>
    internal static class Translate
    {
        private static Translation mTranslation;

        public static string _T(string str, params string[] p) => _P(mTranslation?.TranslateString(str) ?? str, p);
        public static string _P(string str, params string[] p) => Translation.ParamReplace(str, p);
        public static string _NT(string str, params string[] p) => _P(str, p);
        public static string _C(string str, params string[] p) => _P(str, p);

        /// <summary>Loads the program's translation table of the language (Translation.InitAssemblyFrom).</summary>
        public class TranslationProvider : ITranslationProvider
        {
            public void Initialize(List<string> languages)
            {
                var asm = typeof(Translate).Assembly;
                var source = Translation.GetResourceSetFromAssembly("GARNELIA.WIN", "SourceCode", asm, new CultureInfo("de"));
                mTranslation = new Translation(source, asm, "GARNELIA.WIN", languages.First());
            }
        }
    }
}
