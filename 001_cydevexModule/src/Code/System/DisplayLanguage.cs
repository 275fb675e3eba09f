/*
 * Three language options without display-name attributes. Hrvatski is 0 and therefore the default.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.System;

public enum DisplayLanguage
{
    Hrvatski,
    English,
    Deutsch
}
