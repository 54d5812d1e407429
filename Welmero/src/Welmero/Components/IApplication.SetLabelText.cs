using Welmero.CoreFoundation;

namespace Welmero.Components
{
    /// <summary>
    /// What the screens of the other version (quameVik) ask of the program beyond IApplication,
    /// done with what the program has.
    /// </summary>
    public static class IApplicationExtensions
    {
        /// <summary>
        /// Shows the text a screen has for one of the program's labels (the file count, the
        /// status message, ...) on the program's status line, the one label it has.
        /// </summary>
        public static void SetLabelText(this IApplication application, FunctionKey func, string text)
        {
            if (application != null)
                application.SetStatusText(text ?? string.Empty);
        }
    }
}
