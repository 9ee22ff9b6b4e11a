// Stand-in for Excel-DNA's ribbon support: the add-in's ribbon derives from ExcelRibbon; the host
// asks it for its CustomUI XML and calls its callbacks with these interfaces.
using System.Reflection;

namespace ExcelDna.Integration.CustomUI
{
    public interface IRibbonControl
    {
        string Id { get; }
        string Tag { get; }
    }

    public interface IRibbonUI
    {
        void Invalidate();
    }

    public class ExcelRibbon
    {
        public virtual string GetCustomUI(string RibbonID)
        {
            return null;
        }

        /// <summary>Runs the command named by the control's tag through Excel's Application.Run.</summary>
        public void RunTagMacro(IRibbonControl control)
        {
            object application = ExcelDnaUtil.Application;
            application.GetType().InvokeMember("Run", BindingFlags.InvokeMethod, null, application, new object[] { control.Tag });
        }
    }
}
