/*
 * Base form that applies a configurable font at load time and rescales toolbar image sizes during
 * scaling. Both steps are skipped while the form is hosted in the designer. Design-time detection
 * combines the instance DesignMode flag with a process-wide check, because per the comments below
 * DesignMode can be false even inside the designer.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Client.Extensions;
using Client.Forms;
using Infragistics.Win.UltraWinToolbars;

namespace Client.Forms
{
    [SuppressMessage("ReSharper", "LocalizableElement")]
    public class fNormetorBase : Form
    {
        public fNormetorBase()
        {
        }

        /// <summary>
        /// Hidden from the property grid and not written into designer code, since it is computed
        /// runtime state.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]

        // ReSharper disable once BuiltInTypeReferenceStyle
        public bool IsInDesignMode => DesignMode || _isStaticDesignTimeMode;

        [Category("NormetorBase")]
        [Description(
            "Hier die Schriftart der Form einstellen (und nicht über die Eigenschaft Font). Grund: Dann klappt's auch mit dem DPI Scaling.")]
        public Font MainFont { get; set; } = new Font("Microsoft Sans Serif", 10);

        /// <summary>
        /// Evaluated once per process when the class initialises, so the result holds for every
        /// instance. Matching the Visual Studio process name covers designer hosting that the
        /// license mode does not report.
        /// </summary>
        private static readonly bool _isStaticDesignTimeMode =
            // LicenseManager.UsageMode ist bei der Designer-Unterstützung Designtime.
            // (oder wenn diese Eigenschaftsbeschreibung direkt in der statischen Designklasse angezeigt wird.)
            LicenseManager.UsageMode == LicenseUsageMode.Designtime ||
            // Das ist zur Laufzeit nachweislich möglich - selbst wenn Form.IsInDesignMode ist false.
            // Was zur Hölle....
            string.Equals(Process.GetCurrentProcess().ProcessName, "devenv", StringComparison.OrdinalIgnoreCase);

        protected override void OnLoad(EventArgs e)
        {
            // Setting Font before base.OnLoad means Load event handlers already see MainFont.
            if (!IsInDesignMode)
                this.Font = MainFont;

            base.OnLoad(e);
        }

        protected override void ScaleControl(SizeF factor, BoundsSpecified specified)
        {
            // Reflection reads the non-public instance fields of the concrete form type. Only
            // fields whose declared type is exactly UltraToolbarsManager match, and private fields
            // of base classes are not returned by GetFields.
            if (!IsInDesignMode)
                foreach (var ultraToolbarsManager in
                    from field in this.GetType().GetFields(BindingFlags.NonPublic | BindingFlags.Instance)
                    where field.FieldType == typeof(UltraToolbarsManager)
                    select (UltraToolbarsManager)field.GetValue(this))
                {
                    // Small and large image sizes are both scaled by the same factors the base
                    // class applies to control bounds, so toolbar icons grow along with the
                    // controls.
                    ultraToolbarsManager.ImageSizeSmall = ultraToolbarsManager.ImageSizeSmall
                        .Scale(factor.Width, factor.Height);
                    ultraToolbarsManager.ImageSizeLarge = ultraToolbarsManager.ImageSizeLarge
                        .Scale(factor.Width, factor.Height);
                }

            base.ScaleControl(factor, specified);
        }
    }
}
