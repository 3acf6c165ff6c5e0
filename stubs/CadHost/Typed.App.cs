// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). The application as the
// typed IZBaseApp (its pages are the documents), the frame window, the math utility, the
// environments with their command bars and ribbon bars that add-ins fill, the typed add-in site
// and the keys of a drag-drop. The late-bound application hands the typed one out as ZInovateApp
// (the name the parts fall back to) and its frame window as hwnd.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using interop.ValvaVik;

namespace CadHost
{
    public partial class Application : IZBaseApp, IZMathUtility, IZBaseAppOptions, IZBaseAppSetups
    {
        private Frame m_frame;
        private EnvironmentMgr m_environmentMgr;

        /// <summary>The typed application behind the late-bound one (the same object).</summary>
        public Application ZInovateApp => this;

        /// <summary>The frame window: a real hidden form of this process, so that a dialog can
        /// be shown with it as owner.</summary>
        public Frame Frame => m_frame ?? (m_frame = new Frame(this));

        public int hwnd => Frame.HWND;

        /// <summary>The general options are the application's own settings (DialogPrecision).</summary>
        object IZBaseAppOptions.General => this;

        /// <summary>A setting of the host: no prompts of its own (the stand-in shows none).</summary>
        public bool SilentMode { get; set; }

        // IZBaseApp
        IZDoc IZBaseApp.ActiveDoc { get => ActivePage; set => ActivePage = (Page)value; }
        ZFrame IZBaseApp.Frame => Frame;
        ZAttributeMgr IZBaseApp.AttributeMgr => AttributeMgr;
        ZEnvironmentMgr IZBaseApp.EnvironmentMgr => m_environmentMgr ?? (m_environmentMgr = new EnvironmentMgr(this));
        int IZBaseApp.GetProcessID() => System.Diagnostics.Process.GetCurrentProcess().Id;
        string IZBaseApp.ApiVersion => new DordaTra.AppFrameworkClass().HumanRedableVersion;
        object IZBaseApp.GetAllOpenDocs() => Pages.Cast<Page>().Select(p => (IZDoc)p).ToArray();

        /// <summary>An open document by its name or file name.</summary>
        IZDoc IZBaseApp.GetOpenDocByName(string bstrName)
            => Pages.Cast<Page>().FirstOrDefault(p => p.Name == bstrName || (p.FullName != "" && string.Equals(p.FullName, bstrName, StringComparison.OrdinalIgnoreCase)));

        /// <summary>Opens a scene file (or finds it open) and makes it the active document.</summary>
        IZDoc IZBaseApp.OpenFile2(string bstrFileName, bool vbAsReadOnly, bool vbVisible, out bool pbAlreadyOpen)
        {
            var full = Path.GetFullPath(bstrFileName);
            var page = Pages.Cast<Page>().FirstOrDefault(p => string.Equals(p.FullName, full, StringComparison.OrdinalIgnoreCase));
            pbAlreadyOpen = page != null;
            if (page == null)
            {
                page = SceneFile.Load(this, full);
                page.FullName = full;
                page.Name = Path.GetFileName(full);
                OnDocumentOpened(page);   // Part033b.cs
            }
            ActivePage = page;
            return page;
        }

        void IZBaseApp.ExportStockTable(out int plCount, out object pvarStockNames, out object pvarStockThickness)
            => throw new NotSupportedException("ExportStockTable: the stand-in keeps no stock table");

        int IZBaseApp.GetElementIconIdx(IZElement piElement, bool vbOption)
            => throw new NotSupportedException("GetElementIconIdx: the stand-in has no tree icons");

        // IZMathUtility: coordinates come as an array of three numbers.
        ZMathPoint IZMathUtility.CreateMathPoint(object varCoordinates)
        {
            var c = Coordinates(varCoordinates);
            return new ZMathPointClass { X = c[0], Y = c[1], Z = c[2] };
        }

        ZMathVector IZMathUtility.CreateMathVector(object varCoordinates)
        {
            var c = Coordinates(varCoordinates);
            return new ZMathVectorClass { X = c[0], Y = c[1], Z = c[2] };
        }

        /// <summary>A turn by dAngle (radians) about the axis through piPoint.</summary>
        ZMathMatrix IZMathUtility.CreateRotationMathMatrixAboutAxis(double dAngle, IZMathPoint piPoint, IZMathVector piAxis)
            => Xform.ToZ(Xform.Mul(Xform.Mul(Xform.Translation(-piPoint.X, -piPoint.Y, -piPoint.Z),
                Xform.Rotation(piAxis.X, piAxis.Y, piAxis.Z, dAngle)), Xform.Translation(piPoint.X, piPoint.Y, piPoint.Z)));

        /// <summary>The move that brings the from point onto the to point and turns the from
        /// direction onto the to direction (the shortest turn).</summary>
        ZMathMatrix IZMathUtility.CreateMathMatrixTransformPointVectorTo(IZMathPoint piFromPoint, IZMathVector piFromVector, IZMathPoint piToPoint, IZMathVector piToVector)
        {
            double[] u = Unit(piFromVector), v = Unit(piToVector);
            double ax = u[1] * v[2] - u[2] * v[1], ay = u[2] * v[0] - u[0] * v[2], az = u[0] * v[1] - u[1] * v[0];
            double angle = Math.Acos(Math.Max(-1, Math.Min(1, u[0] * v[0] + u[1] * v[1] + u[2] * v[2])));
            if (Math.Sqrt(ax * ax + ay * ay + az * az) < 1e-12 && angle > 1)
            {
                // Opposite directions: a half turn about any axis square to them.
                ax = 0; ay = -u[2]; az = u[1];
                if (ay * ay + az * az < 1e-12) { ay = 1; az = 0; }
            }
            return Xform.ToZ(Xform.Mul(Xform.Mul(Xform.Translation(-piFromPoint.X, -piFromPoint.Y, -piFromPoint.Z),
                Xform.Rotation(ax, ay, az, angle)), Xform.Translation(piToPoint.X, piToPoint.Y, piToPoint.Z)));
        }

        private static double[] Coordinates(object value)
        {
            var c = new double[3];
            if (value is IEnumerable items)
            {
                int i = 0;
                foreach (var item in items) if (i < 3) c[i++] = Convert.ToDouble(item);
            }
            return c;
        }

        private static double[] Unit(IZMathVector v)
        {
            double len = Math.Sqrt(v.X * v.X + v.Y * v.Y + v.Z * v.Z);
            if (len < 1e-12) throw new ArgumentException("A direction of zero length.");
            return new[] { v.X / len, v.Y / len, v.Z / len };
        }
    }

    /// <summary>The host's main window: a hidden form, made on first use.</summary>
    public class Frame : ZFrame
    {
        private readonly Application m_app;
        private System.Windows.Forms.Form m_form;

        internal Frame(Application app) { m_app = app; }

        internal System.Windows.Forms.Form Form => m_form;

        public int HWND
        {
            get
            {
                if (m_form == null) m_form = new System.Windows.Forms.Form { ShowInTaskbar = false, Text = Title };
                return m_form.Handle.ToInt32();
            }
        }

        /// <summary>The host's name and the active document.</summary>
        public string Title => "CadHost" + (m_app.ActivePage != null ? " - " + m_app.ActivePage.Name : "");
    }

    /// <summary>The working environments (no document, scene, drawing) and the active one.</summary>
    public class EnvironmentMgr : ZEnvironmentMgr
    {
        private readonly Application m_app;
        private readonly Dictionary<eZEnvType, HostEnvironment> m_environments;

        internal EnvironmentMgr(Application app)
        {
            m_app = app;
            m_environments = new[] { eZEnvType.Z_ENV_NONE, eZEnvType.Z_ENV_SCENE, eZEnvType.Z_ENV_DRAWING }
                .ToDictionary(t => t, t => new HostEnvironment(t));
        }

        public ZEnvironment ActiveEnvironment => this[m_app.ActivePage != null ? eZEnvType.Z_ENV_SCENE : eZEnvType.Z_ENV_NONE];

        public ZEnvironment this[eZEnvType eEnvType] => m_environments.TryGetValue(eEnvType, out var e) ? e : null;
    }

    /// <summary>An environment with the command bars added to it and its ribbon bars.</summary>
    public class HostEnvironment : ZEnvironment
    {
        private readonly Dictionary<eZRibbonBarType, RibbonBar> m_ribbonBars = new Dictionary<eZRibbonBarType, RibbonBar>();

        internal HostEnvironment(eZEnvType type) { EnvType = type; }

        public eZEnvType EnvType { get; }
        public List<ControlBar> ControlBars { get; } = new List<ControlBar>();

        public ZControlBar AddControlBar(ZAddinSite piAddinSite, string bstrDisplayName)
        {
            var bar = new ControlBar(this, bstrDisplayName);
            ControlBars.Add(bar);
            return bar;
        }

        public ZRibbonBar GetRibbonBar(eZRibbonBarType eRibbonType)
        {
            if (!m_ribbonBars.TryGetValue(eRibbonType, out var bar)) m_ribbonBars[eRibbonType] = bar = new RibbonBar(this, eRibbonType);
            return bar;
        }

        internal string Label => EnvType.ToString().Replace("Z_ENV_", "").ToLowerInvariant();
    }

    public class ControlBar : ZControlBar
    {
        internal ControlBar(HostEnvironment env, string name) { Name = name; Controls = new ControlList(env, name); }

        public string Name { get; }
        public ZControls Controls { get; }
    }

    /// <summary>The controls of a command bar: the commands whose descriptors were added.</summary>
    public class ControlList : ZControls
    {
        private readonly HostEnvironment m_env;
        private readonly string m_bar;

        internal ControlList(HostEnvironment env, string bar) { m_env = env; m_bar = bar; }

        public List<Command> Items { get; } = new List<Command>();

        public void Add(ezControlType eType, object piControlDescriptor)
        {
            var command = (Command)piControlDescriptor;
            Items.Add(command);
            command.Places.Add(m_env.Label + " bar \"" + m_bar + "\"");
        }
    }

    public class RibbonBar : ZRibbonBar
    {
        private readonly HostEnvironment m_env;
        private readonly eZRibbonBarType m_type;

        internal RibbonBar(HostEnvironment env, eZRibbonBarType type) { m_env = env; m_type = type; }

        public List<Command> Buttons { get; } = new List<Command>();

        public void AddButton2(IZControlDescriptor2 piControlDescriptor, bool vbOption)
        {
            var command = (Command)piControlDescriptor;
            Buttons.Add(command);
            command.Places.Add(m_env.Label + (m_type == eZRibbonBarType.Z_RIBBONBAR ? " ribbon" : " " + m_type));
        }
    }

    /// <summary>A command as the typed API's command handler; it is its own control descriptor.
    /// Before showing or clicking it the host raises OnUpdate, in which an add-in sets Enabled.</summary>
    public partial class Command : ZCommandHandler, IZControlDescriptor2
    {
        public object ControlDescriptor => this;

        /// <summary>The bars and ribbons the command was put on.</summary>
        public List<string> Places { get; } = new List<string>();

        public event Action OnUpdate;

        public void Update() => OnUpdate?.Invoke();
    }

    public partial class AddinSite : ZAddinSite
    {
        IZBaseApp ZAddinSite.Application => Application;
    }

    public partial class DragDropHook
    {
        /// <summary>The keys held during the drop.</summary>
        public bool ShiftPressed { get; set; }
        public bool RightButtonDown { get; set; }
    }
}
