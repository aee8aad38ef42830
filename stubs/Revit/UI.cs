// Stand-in for the CAD program's API (Autodesk Revit): the application, its UI documents and
// selection, command data, the ribbon classes and TaskDialog, which shows as a Windows Forms
// message box. The program itself is a host and is not rebuilt.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Media;
using Autodesk.Revit.DB;

namespace Autodesk.Revit.ApplicationServices
{
    public class Application
    {
        public string SharedParametersFilename { get; set; } = "";

        /// <summary>The file SharedParametersFilename names, or null when there is none.</summary>
        public DefinitionFile OpenSharedParameterFile()
        {
            if (string.IsNullOrEmpty(SharedParametersFilename) || !System.IO.File.Exists(SharedParametersFilename))
                return null;
            return new DefinitionFile(SharedParametersFilename);
        }

        public Creation.Application Create { get; } = new Creation.Application();
    }
}

namespace Autodesk.Revit.Creation
{
    public class Application
    {
        public CategorySet NewCategorySet() { return new CategorySet(); }
        public InstanceBinding NewInstanceBinding(CategorySet categories) { return new InstanceBinding(categories); }
    }
}

namespace Autodesk.Revit.UI.Selection
{
    public class Selection
    {
        ICollection<ElementId> m_Ids = new List<ElementId>();
        public ICollection<ElementId> GetElementIds() { return m_Ids.ToList(); }
        public void SetElementIds(ICollection<ElementId> ids) { m_Ids = ids.ToList(); }
    }
}

namespace Autodesk.Revit.UI
{
    public enum Result { Cancelled = 1, Succeeded = 0, Failed = -1 }

    public interface IExternalCommand
    {
        Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements);
    }

    public interface IExternalApplication
    {
        Result OnStartup(UIControlledApplication application);
        Result OnShutdown(UIControlledApplication application);
    }

    public class UIDocument
    {
        public UIDocument(Document document) { Document = document; }
        public Document Document { get; }
        public Selection.Selection Selection { get; } = new Selection.Selection();
    }

    public class UIApplication
    {
        public UIApplication(ApplicationServices.Application application, UIDocument activeUIDocument)
        {
            Application = application;
            ActiveUIDocument = activeUIDocument;
        }

        public ApplicationServices.Application Application { get; }
        public UIDocument ActiveUIDocument { get; }
    }

    public class ExternalCommandData
    {
        public ExternalCommandData(UIApplication application) { Application = application; }
        public UIApplication Application { get; }
    }

    public class UIControlledApplication
    {
        public List<RibbonPanel> Panels { get; } = new List<RibbonPanel>();

        /// <summary>
        /// Unlike Revit, which throws an ArgumentException when a panel of the same name already
        /// exists, this stub adds a second panel with that name.
        /// </summary>
        public RibbonPanel CreateRibbonPanel(string panelName)
        {
            var panel = new RibbonPanel { Name = panelName, Title = panelName };
            Panels.Add(panel);
            return panel;
        }
    }

    public abstract class RibbonItemData
    {
        protected RibbonItemData(string name, string text) { Name = name; Text = text; }
        public string Name { get; }
        public string Text { get; }
    }

    public class PushButtonData : RibbonItemData
    {
        public PushButtonData(string name, string text, string assemblyName, string className) : base(name, text)
        {
            AssemblyName = assemblyName;
            ClassName = className;
        }

        public string AssemblyName { get; }
        public string ClassName { get; }
    }

    public class RibbonItem
    {
        public string Name { get; internal set; }
        public string ItemText { get; internal set; }
        public string ToolTip { get; set; }
        public string LongDescription { get; set; }
    }

    public class RibbonButton : RibbonItem
    {
        public ImageSource Image { get; set; }
        public ImageSource LargeImage { get; set; }
    }

    public class PushButton : RibbonButton
    {
        public string AssemblyName { get; internal set; }
        public string ClassName { get; internal set; }
    }

    public class RibbonPanel
    {
        public string Name { get; set; }
        public string Title { get; set; }
        public List<RibbonItem> Items { get; } = new List<RibbonItem>();

        public RibbonItem AddItem(RibbonItemData data)
        {
            if (Items.Any(i => i.Name == data.Name))
                throw new Exceptions.ArgumentException("The panel already holds an item named " + data.Name);
            var push = data as PushButtonData;
            // Every item is built as a PushButton here, whatever kind of data is passed. Revit
            // returns the item type that matches the data, such as a pulldown button for pulldown
            // data.
            var item = new PushButton { Name = data.Name, ItemText = data.Text, AssemblyName = push?.AssemblyName, ClassName = push?.ClassName };
            Items.Add(item);
            return item;
        }
    }

    public enum TaskDialogIcon { TaskDialogIconNone, TaskDialogIconWarning, TaskDialogIconError, TaskDialogIconInformation }

    [Flags]
    public enum TaskDialogCommonButtons { None = 0, Ok = 1, Yes = 2, No = 4, Cancel = 8, Retry = 16, Close = 32 }

    public enum TaskDialogResult { None = 0, Ok = 1, Cancel = 2, Retry = 4, Yes = 6, No = 7, Close = 8 }

    /// <summary>A task dialog, shown as a Windows Forms message box.</summary>
    public class TaskDialog
    {
        public TaskDialog(string title) { Title = title; }

        public string Title { get; }
        public TaskDialogIcon MainIcon { get; set; }
        public bool TitleAutoPrefix { get; set; } = true;
        public string MainInstruction { get; set; } = "";
        public string MainContent { get; set; } = "";
        public TaskDialogCommonButtons CommonButtons { get; set; } = TaskDialogCommonButtons.Close;
        public TaskDialogResult DefaultButton { get; set; }

        public static TaskDialogResult Show(string title, string mainInstruction)
        {
            return new TaskDialog(title) { MainInstruction = mainInstruction }.Show();
        }

        /// <summary>
        /// This stub ignores TitleAutoPrefix and DefaultButton. It also picks a single message box
        /// button set, so flag combinations that Revit shows in full lose buttons here. For
        /// example, Yes|No|Close has Yes but not Cancel, so it gives only Yes and No.
        /// </summary>
        public TaskDialogResult Show()
        {
            var buttons = CommonButtons;
            var boxButtons =
                buttons.HasFlag(TaskDialogCommonButtons.Yes) && buttons.HasFlag(TaskDialogCommonButtons.Cancel) ? System.Windows.Forms.MessageBoxButtons.YesNoCancel
                : buttons.HasFlag(TaskDialogCommonButtons.Yes) ? System.Windows.Forms.MessageBoxButtons.YesNo
                : buttons.HasFlag(TaskDialogCommonButtons.Retry) ? System.Windows.Forms.MessageBoxButtons.RetryCancel
                : buttons.HasFlag(TaskDialogCommonButtons.Cancel) ? System.Windows.Forms.MessageBoxButtons.OKCancel
                : System.Windows.Forms.MessageBoxButtons.OK;
            var icon = MainIcon == TaskDialogIcon.TaskDialogIconWarning ? System.Windows.Forms.MessageBoxIcon.Warning
                : MainIcon == TaskDialogIcon.TaskDialogIconError ? System.Windows.Forms.MessageBoxIcon.Error
                : MainIcon == TaskDialogIcon.TaskDialogIconInformation ? System.Windows.Forms.MessageBoxIcon.Information
                : System.Windows.Forms.MessageBoxIcon.None;
            string text = MainContent.Length > 0 ? MainInstruction + "\n\n" + MainContent : MainInstruction;
            var result = System.Windows.Forms.MessageBox.Show(text, Title, boxButtons, icon);
            switch (result)
            {
                case System.Windows.Forms.DialogResult.Yes: return TaskDialogResult.Yes;
                case System.Windows.Forms.DialogResult.No: return TaskDialogResult.No;
                case System.Windows.Forms.DialogResult.Retry: return TaskDialogResult.Retry;
                case System.Windows.Forms.DialogResult.OK:
                    return buttons.HasFlag(TaskDialogCommonButtons.Close) ? TaskDialogResult.Close : TaskDialogResult.Ok;
                default: return TaskDialogResult.Cancel;
            }
        }
    }
}
