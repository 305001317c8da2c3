// Stand-in für Infragistics WinForms (Namensraum Infragistics.Win.UltraWinToolbars): Symbolleisten-Verwaltung, die ihre Werkzeuge als ToolStrip im oberen Dockbereich zeigt.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinToolbars
{
    public enum DockedPosition { Top, Bottom, Left, Right }
    public enum MenuAnimationStyle { None, Slide }
    public enum ToolDisplayStyle { Default, ImageOnlyOnToolbars, ImageAndText, TextOnlyAlways }

    public class AppearancesHolder
    {
        public Appearance Appearance { get; set; }
    }

    /// <summary>Gemeinsame Eigenschaften aller Instanzen eines Werkzeugs (gleicher Key).</summary>
    public class SharedProps
    {
        private bool _visible = true;
        private bool _enabled = true;
        internal event EventHandler Changed;

        public AppearancesHolder AppearancesLarge { get; } = new AppearancesHolder();
        public AppearancesHolder AppearancesSmall { get; } = new AppearancesHolder();
        private string _caption;

        public ToolDisplayStyle DisplayStyle { get; set; }

        public string Caption
        {
            get => _caption;
            set { _caption = value; Changed?.Invoke(this, EventArgs.Empty); }
        }

        public bool Visible
        {
            get => _visible;
            set { _visible = value; Changed?.Invoke(this, EventArgs.Empty); }
        }

        public bool Enabled
        {
            get => _enabled;
            set { _enabled = value; Changed?.Invoke(this, EventArgs.Empty); }
        }
    }

    public class InstanceProps
    {
        public ToolDisplayStyle DisplayStyle { get; set; }
    }

    public abstract class ToolBase
    {
        protected ToolBase(string key) { Key = key; }
        public string Key { get; }
        public SharedProps SharedProps { get; } = new SharedProps();
        public SharedProps SharedPropsInternal => SharedProps;
        public InstanceProps InstanceProps { get; } = new InstanceProps();
    }

    public class ButtonTool : ToolBase
    {
        public ButtonTool(string key) : base(key) { }
    }

    public class ToolClickEventArgs : EventArgs
    {
        public ToolClickEventArgs(ToolBase tool) { Tool = tool; }
        public ToolBase Tool { get; }
    }

    public delegate void ToolClickEventHandler(object sender, ToolClickEventArgs e);

    public class ToolsCollection : List<ToolBase>
    {
        internal event EventHandler Changed;

        public new void AddRange(IEnumerable<ToolBase> tools)
        {
            base.AddRange(tools);
            foreach (var t in tools) t.SharedProps.Changed += (s, e) => Changed?.Invoke(this, EventArgs.Empty);
            Changed?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Das Werkzeug mit dem Key.</summary>
        public ToolBase this[string key] => this.FirstOrDefault(t => t.Key == key);
    }

    public class ToolbarSettings
    {
        /// <summary>
        /// Only stored: this stub offers no toolbar customizing, unlike Infragistics, where this
        /// setting allows or blocks it.
        /// </summary>
        public DefaultableBoolean AllowCustomize { get; set; }
    }

    public class UltraToolbar
    {
        public UltraToolbar(string key) { Key = key; }
        public string Key { get; }
        public int DockedColumn { get; set; }
        public int DockedRow { get; set; }
        public ToolsCollection NonInheritedTools { get; } = new ToolsCollection();
        public ToolbarSettings Settings { get; } = new ToolbarSettings();
        public string Text { get; set; }
    }

    public class ToolbarsCollection : List<UltraToolbar> { }

    /// <summary>Verwaltet Werkzeuge und Symbolleisten und meldet Klicks als ToolClick mit dem Werkzeug.</summary>
    public class UltraToolbarsManager : Component, ISupportInitialize
    {
        private readonly List<UltraToolbarsDockArea> _areas = new List<UltraToolbarsDockArea>();

        public UltraToolbarsManager() : this(null) { }

        public UltraToolbarsManager(IContainer container)
        {
            container?.Add(this);
            Tools.Changed += (s, e) => Aktualisieren();
        }

        public event ToolClickEventHandler ToolClick;

        public ToolsCollection Tools { get; } = new ToolsCollection();
        public ToolbarsCollection Toolbars { get; } = new ToolbarsCollection();
        public Size ImageSizeSmall { get; set; } = new Size(16, 16);
        public Size ImageSizeLarge { get; set; } = new Size(32, 32);
        /// <summary>
        /// AlwaysShowMenusExpanded, LockToolbars, MenuAnimationStyle, ShowFullMenusDelay and
        /// UseLargeImagesOnMenu are only stored and change nothing here, unlike Infragistics, where
        /// they govern menus and the moving of toolbars.
        /// </summary>
        public DefaultableBoolean AlwaysShowMenusExpanded { get; set; }
        public int DesignerFlags { get; set; }
        public Control DockWithinContainer { get; set; }
        public Type DockWithinContainerBaseType { get; set; }
        public bool LockToolbars { get; set; }
        public MenuAnimationStyle MenuAnimationStyle { get; set; }
        public int ShowFullMenusDelay { get; set; }
        public bool UseLargeImagesOnMenu { get; set; }
        public bool UseLargeImagesOnToolbar { get; set; }

        internal void Register(UltraToolbarsDockArea area)
        {
            _areas.Add(area);
            area.Aktualisieren();
        }

        internal void OnToolClick(ToolBase tool) => ToolClick?.Invoke(this, new ToolClickEventArgs(tool));

        internal void Aktualisieren()
        {
            foreach (var a in _areas) a.Aktualisieren();
        }

        public void BeginInit() { }
        public void EndInit() => Aktualisieren();
    }

    /// <summary>Dockbereich am Formular; der obere zeigt die Symbolleisten des Managers.</summary>
    public class UltraToolbarsDockArea : Control
    {
        private readonly ToolStrip _strip = new ToolStrip { Dock = DockStyle.Fill, GripStyle = ToolStripGripStyle.Hidden, AutoSize = false };
        private UltraToolbarsManager _manager;
        private DockedPosition _position;

        public UltraToolbarsDockArea()
        {
            Controls.Add(_strip);
        }

        public DockedPosition DockedPosition
        {
            get => _position;
            set
            {
                _position = value;
                Dock = value == DockedPosition.Top ? DockStyle.Top : value == DockedPosition.Bottom ? DockStyle.Bottom : value == DockedPosition.Left ? DockStyle.Left : DockStyle.Right;
                Aktualisieren();
            }
        }

        public UltraToolbarsManager ToolbarsManager
        {
            get => _manager;
            set { _manager = value; value?.Register(this); }
        }

        internal void Aktualisieren()
        {
            if (_manager == null) return;
            if (InvokeRequired) { BeginInvoke((Action)Aktualisieren); return; }
            _strip.Items.Clear();
            // Only the top area gets buttons in this stub; areas docked left, right or bottom stay
            // empty, whereas Infragistics shows toolbars on any side.
            if (_position != DockedPosition.Top) return;
            var size = _manager.UseLargeImagesOnToolbar ? _manager.ImageSizeLarge : _manager.ImageSizeSmall;
            _strip.ImageScalingSize = size;
            // All toolbars go into one strip in list order, ignoring DockedRow, DockedColumn and
            // Text, whereas Infragistics places each toolbar by its row and column.
            foreach (var toolbar in _manager.Toolbars)
            {
                foreach (var instance in toolbar.NonInheritedTools)
                {
                    var tool = _manager.Tools[instance.Key] ?? instance;
                    var props = tool.SharedProps;
                    if (!props.Visible) continue;
                    var appearance = (_manager.UseLargeImagesOnToolbar ? props.AppearancesLarge.Appearance : props.AppearancesSmall.Appearance) ?? props.AppearancesLarge.Appearance ?? props.AppearancesSmall.Appearance;
                    var image = appearance?.Image as Image;
                    var button = new ToolStripButton(props.Caption, image)
                    {
                        Name = tool.Key,
                        Enabled = props.Enabled,
                        ToolTipText = props.Caption,
                        // Auch bei ImageOnlyOnToolbars mit Beschriftung: die Bilder des Programms sind hier nur Platzhalter.
                        DisplayStyle = image == null ? ToolStripItemDisplayStyle.Text : ToolStripItemDisplayStyle.ImageAndText,
                        TextImageRelation = TextImageRelation.ImageAboveText,
                    };
                    // Wie bei der echten Symbolleiste ist das Überlaufmenü zu, bevor das Programm den Klick bekommt.
                    button.Click += (s, e) =>
                    {
                        _strip.OverflowButton.HideDropDown();
                        _manager.OnToolClick(tool);
                    };
                    _strip.Items.Add(button);
                }
            }
            if (_strip.Items.Count > 0) Height = Math.Max(Height, size.Height + 30);
        }
    }
}
