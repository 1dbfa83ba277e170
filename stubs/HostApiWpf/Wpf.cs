// Stand-in for the CAD host's ribbon API (Autodesk.Windows, Autodesk.AutoCAD.Ribbon) and block
// thumbnails (Autodesk.AutoCAD.Windows.Data): the members the plug-ins call, with plain bodies.
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Media.Imaging;
using Autodesk.AutoCAD.DatabaseServices;

namespace Autodesk.Windows
{
    public static class ComponentManager
    {
        /// <summary>
        /// Unlike the host, where this property is null until the ribbon has been created, this
        /// stub always returns the same ready-made empty control.
        /// </summary>
        public static RibbonControl Ribbon { get; } = new RibbonControl();
    }

    public enum RibbonItemSize { Standard = 0, Large = 1 }

    public class RibbonItem
    {
        public string Id { get; set; }
        public string Text { get; set; }
        public bool ShowText { get; set; }
        public bool ShowImage { get; set; }
        public RibbonItemSize Size { get; set; }
        public ImageSource Image { get; set; }
        public ImageSource LargeImage { get; set; }

        /// <summary>Copies every settable property of another item.</summary>
        public void CopyFrom(RibbonItem item)
        {
            foreach (var p in item.GetType().GetProperties().Where(p => p.CanWrite && p.CanRead && p.DeclaringType.IsInstanceOfType(this)))
                p.SetValue(this, p.GetValue(item));
        }
    }

    public class RibbonItemCollection : ObservableCollection<RibbonItem> { }

    public class RibbonButton : RibbonItem
    {
        public ICommand CommandHandler { get; set; }
        public object CommandParameter { get; set; }
        public Orientation Orientation { get; set; }
    }

    public class RibbonToggleButton : RibbonButton
    {
        public bool IsChecked { get; set; }
        public bool IsCheckable { get; set; }
    }

    public class RibbonRowPanel : RibbonItem
    {
        public RibbonItemCollection Items { get; } = new RibbonItemCollection();
    }

    public class RibbonPanelSource
    {
        public string Id { get; set; }
        public RibbonItemCollection Items { get; } = new RibbonItemCollection();
    }

    public class RibbonPanel
    {
        public RibbonPanelSource Source { get; set; } = new RibbonPanelSource();

        public RibbonItem FindItem(string id, bool searchInSubPanels)
            => Source.Items.Concat(searchInSubPanels ? Source.Items.OfType<RibbonRowPanel>().SelectMany(r => r.Items) : Enumerable.Empty<RibbonItem>())
                     .FirstOrDefault(i => i.Id == id);
    }

    public class RibbonTab
    {
        public string Id { get; set; }
        public ObservableCollection<RibbonPanel> Panels { get; } = new ObservableCollection<RibbonPanel>();
        public RibbonPanel FindPanel(string id) => Panels.FirstOrDefault(p => p.Source.Id == id);
    }

    public class RibbonTabCollection : ObservableCollection<RibbonTab> { }

    public class RibbonControl
    {
        public RibbonTabCollection Tabs { get; } = new RibbonTabCollection();
        public RibbonTab ActiveTab { get; set; }
        public RibbonTab FindTab(string id) => Tabs.FirstOrDefault(t => t.Id == id);

        public RibbonItem FindItem(string id, bool useActiveTabOnly, bool searchInSubPanels)
            => (useActiveTabOnly ? new[] { ActiveTab } : Tabs.ToArray()).Where(t => t != null)
                   .SelectMany(t => t.Panels).Select(p => p.FindItem(id, searchInSubPanels)).FirstOrDefault(i => i != null);
    }
}

namespace Autodesk.AutoCAD.Ribbon
{
    public class RibbonCommandButton : Autodesk.Windows.RibbonToggleButton { }
}

namespace Autodesk.AutoCAD.Windows.Data
{
    public static class CMLContentSearchPreviews
    {
        /// <summary>A blank 64 by 64 thumbnail; the stand-in draws no graphics.</summary>
        public static BitmapSource GetBlockTRThumbnail(BlockTableRecord blockTableRecord)
            => BitmapSource.Create(64, 64, 96, 96, PixelFormats.Bgra32, null, Enumerable.Repeat((byte)255, 64 * 64 * 4).ToArray(), 64 * 4);
    }
}
