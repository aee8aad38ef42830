/*
 * Registers a Revit add-in that, at startup, builds one ribbon panel with seven push buttons and
 * then does nothing more. Revit calls OnStartup once, which stores the UIControlledApplication in
 * a static field and then builds the panel from that field. Each button names this assembly's own
 * file and a command class; Revit loads and runs that class when the button is clicked. Button
 * icons are read from .ico files embedded in the assembly, taking the first frame of each. Any
 * exception while building the panel is shown to the user, and the load is reported as failed.
 */
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Windows.Media;
using System.Windows.Media.Imaging;

namespace PeldaLio
{
    /// <summary>
    /// Revit creates this class itself when it loads the add-in. The static s_UIApp must be set
    /// before CreateRibbonPanel runs, because that method reads the field rather than taking a
    /// parameter, so the assignment in OnStartup has to come first.
    /// </summary>
    [Autodesk.Revit.Attributes.Regeneration(Autodesk.Revit.Attributes.RegenerationOption.Manual)]
    [Autodesk.Revit.Attributes.Transaction(Autodesk.Revit.Attributes.TransactionMode.ReadOnly)]
    public class PeldaLio_9_6_2 : IExternalApplication
    {
        // the Revit Ribbon Panel global storage
        static public UIControlledApplication s_UIApp = null;

        // implement the interface method 'OnStartup'
        public Result OnStartup(UIControlledApplication uiApp)
        {
            // set the global pointer for our Revit application
            s_UIApp = uiApp;

            // A single try covers the whole panel build, so any failure ends the startup. That
            // includes a missing icon resource, which reaches IconBitmapDecoder as a null stream,
            // and any exception Revit raises while creating the panel or its items.
            try
            {
                // yield the Ribbon Panel
                CreateRibbonPanel();

                // The panel returned by CreateRibbonPanel is not kept. Once Revit owns it, no
                // later code here refers to it.
                return Result.Succeeded;
            }
            catch (Exception e)
            {
                // ToString includes the exception type, message and stack trace, so the user sees
                // the full detail in a modal box while Revit is still starting.
                System.Windows.Forms.MessageBox.Show(e.ToString());

                // Failed tells Revit the add-in did not start.
                return Result.Failed;
            }
        }

        // implement the interface method 'OnShutdown'
        public Result OnShutdown(UIControlledApplication uiApp)
        {
            // Shutdown keeps no state to release. s_UIApp is left holding its reference.
            try
            {
                // Succeeded lets Revit close the add-in normally.
                return Result.Succeeded;
            }
            catch (Exception e)
            {
                System.Windows.Forms.MessageBox.Show(e.ToString());

                return Result.Failed;
            }
        }

        // create the Ribbon Panel with buttons and actions
        private RibbonPanel CreateRibbonPanel()
        {
            // create a new one Ribbon Panel
            RibbonPanel ribbonPanel = s_UIApp.CreateRibbonPanel("HVAC Solution 9.6.2");

            // this sets the visual text name identifier of the panel (vs. the layout)
            ribbonPanel.Name = "HVAS_PeldaLio_PeldaLio_9_6_2";

            // set the text to show for the Ribbon Panel in the user interface
            ribbonPanel.Title = "HVAC Solution Connection";

            // create a new push button within the Ribbon Panel
            PushButton importSchematics = ribbonPanel.AddItem(new PushButtonData("ImportSchematics", "Import/Link\nSchematics", Assembly.GetExecutingAssembly().Location, "PeldaLio.ImportSchematics")) as PushButton;

            // provide tooltip text for hovering over the button
            importSchematics.ToolTip = "Imports project schematics from HVAC Solution.";

            // provide a longer tooltip description
            importSchematics.LongDescription = "HVAC Solution schematics are imported into Revit using this feature. A mechanical schematic is a compact method for representing large system for quick reference and comprehension.\n\nTo import schematics, open an instance of HVAC Solution and press this button.";

            // large and small images for buttons
            importSchematics.LargeImage = IconImageSource("PeldaLio.Resources.ImportSchematics32x32.ico");
            // The 32x32 image fills large ribbon buttons, and this 16x16 image is used where Revit
            // shows small icons. Embedded resource names are built from the default namespace, the
            // folder and the file name, such as "PeldaLio.Resources.ImportSchematics16x16.ico".
            // Renaming a file or folder therefore breaks the lookup and fails the whole startup.
            importSchematics.Image = IconImageSource("PeldaLio.Resources.ImportSchematics16x16.ico");

            // create a new push button within the Ribbon Panel
            PushButton importEquipmentSchedules = ribbonPanel.AddItem(new PushButtonData("ImportEquipmentSchedules", "Import/Link\nEquipment Schedules", Assembly.GetExecutingAssembly().Location, "PeldaLio.ImportEquipmentSchedules")) as PushButton;

            // provide tooltip text for hovering over the button
            importEquipmentSchedules.ToolTip = "Imports equipment schedules from HVAC Solution.";

            // provide a longer tooltip description
            importEquipmentSchedules.LongDescription = "HVAC Solution equipment schedules are imported into Revit using this feature. HVAC Solution equipment schedules contain critical information such as model, load, flow and other similar information.\n\nOnce imported, the equipment schedules become part of production documents which allow users to specify and procure project equipment.\n\nTo import the equipment schedules, open an instance of HVAC Solution and press this button.";

            // large and small images for buttons
            importEquipmentSchedules.LargeImage = IconImageSource("PeldaLio.Resources.ImportEquipmentSchedules32x32.ico");
            // The last PushButtonData argument is the full, namespace-qualified class name that
            // Revit looks up in this assembly on a click. It must match an existing command class
            // exactly, for example "PeldaLio.ImportEquipmentSchedules".
            importEquipmentSchedules.Image = IconImageSource("PeldaLio.Resources.ImportEquipmentSchedules16x16.ico");

            // create a new push button within the Ribbon Panel
            PushButton mapEquipment = ribbonPanel.AddItem(new PushButtonData("MapEquipment", "Map\nEquipment", Assembly.GetExecutingAssembly().Location, "PeldaLio.MapEquipment")) as PushButton;

            // provide tooltip text for hovering over the button
            mapEquipment.ToolTip = "Map HVAC Solution equipment to Revit elements";

            // provide a longer tooltip description
            mapEquipment.LongDescription = "HVAC Solution equipment is mapped to Revit elements using this feature. This allows design data from HVAC Solution to be transfered to Revit.\n\nClick this button to map HVAC Solution equipment to Revit elements. Once in the dialog, select one item each from the HVAC Solution equipment and Revit equipment lists. Press Link to establish a link between these two objects. You may also double click on the item in the second list to establish the link.\n\nAfter mapping all desired equipment, select the Transfer Data button.";

            // large and small images for buttons
            mapEquipment.LargeImage = IconImageSource("PeldaLio.Resources.MapEquipment32x32.ico");
            // Buttons appear on the panel in the order AddItem is called. That order follows the
            // workflow the tooltips describe: map equipment, transfer data, then create schedules.
            mapEquipment.Image = IconImageSource("PeldaLio.Resources.MapEquipment16x16.ico");

            // create a new push button within the Ribbon Panel
            PushButton transferData = ribbonPanel.AddItem(new PushButtonData("TransferData", "Transfer Data\nto Revit", Assembly.GetExecutingAssembly().Location, "PeldaLio.TransferData")) as PushButton;

            // provide tooltip text for hovering over the button
            transferData.ToolTip = "Transfer data from HVAC Solution equipment to Revit elements";

            // provide a longer tooltip description
            transferData.LongDescription = "HVAC Solution equipment design data is transferred to Revit elements using this feature.\n\nClick this button to transfer HVAC Solution equipment design data to mapped Revit elements. Once in the dialog, the list will show which equipment has had data transferred.\n\nAfter transferring the data, select the Create Schedules button.";

            // large and small images for buttons
            transferData.LargeImage = IconImageSource("PeldaLio.Resources.TransferData32x32.ico");
            // The "\n" in the button text splits the label over two lines under a large button,
            // for example "Transfer Data" above "to Revit".
            transferData.Image = IconImageSource("PeldaLio.Resources.TransferData16x16.ico");

            // create a new push button within the Ribbon Panel
            PushButton createSchedules = ribbonPanel.AddItem(new PushButtonData("CreateSchedules", "Create\nSchedules", Assembly.GetExecutingAssembly().Location, "PeldaLio.CreateSchedules")) as PushButton;

            // provide tooltip text for hovering over the button
            createSchedules.ToolTip = "Create Revit schedules using transferred HVAC Solution data";

            // provide a longer tooltip description
            createSchedules.LongDescription = "HVAC Solution equipment schedules are created using this feature.\n\nClick this button to create equipment schedules for mapped HVAC Solution equipment which had had design data transferred. Once in the dialog, the lists will show how the schedules have changed.";

            // large and small images for buttons
            createSchedules.LargeImage = IconImageSource("PeldaLio.Resources.CreateSchedules32x32.ico");
            // The first PushButtonData argument is the button's internal name. It must be unique
            // within the panel, or adding the item fails and, through the catch in OnStartup, the
            // whole load fails.
            createSchedules.Image = IconImageSource("PeldaLio.Resources.CreateSchedules16x16.ico");

            // create a new push button within the Ribbon Panel
            PushButton launchPeldaLio = ribbonPanel.AddItem(new PushButtonData("LaunchPeldaLio", "Launch\nHVAC Solution", Assembly.GetExecutingAssembly().Location, "PeldaLio.LaunchPeldaLio")) as PushButton;

            // provide tooltip text for hovering over the button
            launchPeldaLio.ToolTip = "Launches the HVAC Solution application.";

            // provide a longer tooltip description
            launchPeldaLio.LongDescription = "HVAC Solution assists designers in creating hydronic, steam and airflow schematics for the purpose of system comprehension as well as specification.\n\nClick this button to open an instance of HVAC Solution and begin building a schematic.";

            // large and small images for buttons
            launchPeldaLio.LargeImage = IconImageSource("PeldaLio.Resources.LaunchPeldaLio32x32.ico");
            // Every button passes Assembly.GetExecutingAssembly().Location, so all commands are
            // expected to live in this same DLL as the application class.
            launchPeldaLio.Image = IconImageSource("PeldaLio.Resources.LaunchPeldaLio16x16.ico");

            // create a new push button within the Ribbon Panel
            PushButton help = ribbonPanel.AddItem(new PushButtonData("Help", "Help", Assembly.GetExecutingAssembly().Location, "PeldaLio.Help")) as PushButton;

            // provide tooltip text for hovering over the button
            help.ToolTip = "Help for the HVAC Solution add-in.";

            // provide a longer tooltip description
            help.LongDescription = "Display the help file for the HVAC Solution add-in.\n\nFollow the steps in the help file to get started using this add-in.";

            // large and small images for buttons
            help.LargeImage = IconImageSource("PeldaLio.Resources.Help32x32.ico");
            // IconImageSource decodes with BitmapCacheOption.Default and returns Frames[0], the
            // first image stored in the .ico. Each resource here holds one size, so that frame is
            // the intended icon.
            help.Image = IconImageSource("PeldaLio.Resources.Help16x16.ico");

            // return the need Ribbon Panel
            return ribbonPanel;
        }

        // helper method to create an ImageSource
        private ImageSource IconImageSource(string embeddedPath)
        {
            // set the local assembly from the embedded image file
            Stream iconStream = GetType().Assembly.GetManifestResourceStream(embeddedPath);

            // create the stream
            IconBitmapDecoder iconImage = new IconBitmapDecoder(iconStream, BitmapCreateOptions.PreservePixelFormat, BitmapCacheOption.Default);

            // return the stream
            return iconImage.Frames[0];
        }
    }
}
