/*
 * Implements IStatus with empty methods, so status text and progress icons from the install
 * handlers are discarded.
 */
namespace GARNELIA.WIN
{
    public class SilentSetupStatusReporter : IStatus
    {
        public SilentSetupStatusReporter()
        {
        }

        public void Report(string text)
        {
        }

        public void ReportWithIcon(string text, InstallProgressIcon progressIcon)
        {
        }
    }
}
