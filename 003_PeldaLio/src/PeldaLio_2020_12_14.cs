/*
 * Add-in entry point. OnStartup stores the UIControlledApplication in the static s_UIApp and then
 * builds the ribbon through CreateRibbonPanel. An exception during start-up is shown in a message
 * box and reported as Failed. OnShutdown does no work, and IconImageSource turns an embedded icon
 * resource into an image source.
 */
using System;
using Autodesk.Revit.UI;
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Events;
using Microsoft.Win32;
using System.Windows.Media;
using System.Windows.Media.Imaging;
using System.Windows;
using System.Windows.Forms;


namespace PeldaLio
{
    [Transaction(TransactionMode.ReadOnly)]
    [Regeneration(RegenerationOption.Manual)]
    public partial class PeldaLio_2020_12_14 : IExternalApplication
    {
        /// <summary>
        /// Static so other code can reach the Revit UI application after start-up. It is assigned
        /// before CreateRibbonPanel runs, so it is already set while the ribbon is built.
        /// </summary>
        public static UIControlledApplication s_UIApp = null;

        public Result OnStartup(UIControlledApplication uiApp)
        {
            s_UIApp = uiApp;

            try
            {
                CreateRibbonPanel();
                return Result.Succeeded;
            }
            catch (Exception e)
            {
                System.Windows.Forms.MessageBox.Show(e.ToString());
                return Result.Failed;
            }
        }


        public Result OnShutdown(UIControlledApplication uiApp)
        {
            try
            {
                return Result.Succeeded;
            }
            catch (Exception e)
            {
                System.Windows.Forms.MessageBox.Show(e.ToString());
                return Result.Failed;
            }
        }

        private ImageSource IconImageSource(string embeddedPath)
        {
            // Loads an icon via an internal embedded manifest stream so that we 
            // don't need an external file.
            var assembly = this.GetType().Assembly;
            // embeddedPath has to be the full manifest resource name; GetManifestResourceStream
            // returns null for names not present in the assembly.
            var stream = assembly.GetManifestResourceStream(embeddedPath);
            var decoder = new IconBitmapDecoder(stream, BitmapCreateOptions.PreservePixelFormat, BitmapCacheOption.Default);
            // Only the first image stored in the icon is used.
            var frame = decoder.Frames[0];
            return frame;
        }

    }
}
