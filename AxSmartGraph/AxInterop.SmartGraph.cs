/*
 * Wraps a COM ActiveX graph control so that Windows Forms code can host it as an AxHost control
 * and use its properties, methods and events through typed members. AttachInterfaces stores the
 * control's interface in ocx. Each wrapper property and method forwards to ocx, and throws
 * InvalidActiveXStateException while ocx is still null. CreateSink registers an
 * AxSGraphEventMulticaster as the control's event sink through a connection point, and DetachSink
 * disconnects it. The multicaster turns each incoming COM callback into a call on one of
 * AxSGraph's internal Raise methods, which fire the matching .NET event with the wrapper as
 * sender; the two event-argument classes carry a PropertyBag to handlers and back.
 */
namespace AxSmartGraph
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    using System.Security.Permissions;
    using System.Windows.Forms;
    using VBRUN;
    using SmartGraph;

    /// <summary>
    /// ClickEvent is the designer's default event, so double-clicking the control in a form
    /// designer wires a handler to it. The ClsidAttribute names the same COM class id that the
    /// constructor passes to AxHost.
    /// </summary>
    [DefaultEvent("ClickEvent")]
    [DesignTimeVisible(true)]
    [AxHost.ClsidAttribute("{56ef97fa-65d0-11d1-821d-444553540000}")]
    public class AxSGraph : AxHost
    {
        /// <summary>
        /// Typed interface of the hosted control, set only by AttachInterfaces. It stays null until
        /// the ActiveX object is attached, or if the cast there fails, and every member below
        /// checks it before use.
        /// </summary>
        private _SGraph ocx;
        /// <summary>
        /// Event sink object created in CreateSink; holding it in a field keeps it referenced by
        /// this wrapper while the connection is open.
        /// </summary>
        private AxSGraphEventMulticaster eventMulticaster;
        /// <summary>
        /// Handle for the connection made in CreateSink, which DetachSink needs in order to call
        /// Disconnect. It stays null if CreateSink fails before assigning it.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        #region ctor
        /// <summary>
        /// Passes the COM class id string to AxHost, which uses it to create the ActiveX object
        /// later. The constructor itself does no COM work, so ocx is still null when it returns.
        /// </summary>
        public AxSGraph() : 
                base("56ef97fa-65d0-11d1-821d-444553540000")
        {
        }
        #endregion ctor

        #region properties
        #region Appearance
        /// <summary>
        /// Read-only in the wrapper, since there is no setter. Like every property here, it is
        /// hidden from designer code serialization, so its value is not written into form designer
        /// code.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027090)]
        public virtual short Appearance
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Appearance", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Appearance;
            }
        }
        #endregion Appearance

        #region CtlBackColor
        /// <summary>
        /// Named CtlBackColor to stay separate from the BackColor property that AxHost inherits
        /// from Control. It reads and writes the control's own BackColor, converting between an OLE
        /// color and System.Drawing.Color in each direction.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027089)]
        [ComAliasName("System.UInt32")]
        public virtual Color CtlBackColor
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlBackColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // GetColorFromOleColor turns the control's OLE color into a Color; for example, an
                // OLE value of 0x0000FF (red in the low byte) comes back as a Color with R=255,
                // G=0, B=0.
                return GetColorFromOleColor(this.ocx.BackColor);
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlBackColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The reverse conversion: Color.Blue (R=0, G=0, B=255) reaches the control as
                // 0xFF0000, with blue in the third byte.
                this.ocx.BackColor = AxHost.GetOleColorFromColor(value);
            }
        }
        #endregion CtlBackColor

        #region BorderColor
        /// <summary>
        /// Unlike CtlBackColor and FillColor, BorderColor is passed through as a plain int with no
        /// Color conversion, so callers supply and receive the raw number the control uses.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027088)]
        public virtual int BorderColor
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BorderColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BorderColor;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BorderColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BorderColor = value;
            }
        }
        #endregion BorderColor

        #region CurrentY
        /// <summary>
        /// CurrentY is hidden from the Properties window (Browsable false), while CurrentX further
        /// down is not; both forward a float straight to the control.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027087)]
        public virtual float CurrentY
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CurrentY", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurrentY;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CurrentY", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CurrentY = value;
            }
        }
        #endregion CurrentY

        #region FillColor
        /// <summary>
        /// Converted the same way as CtlBackColor: an OLE color from the control becomes a Color on
        /// get, and a Color becomes an OLE color on set.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027086)]
        [ComAliasName("System.UInt32")]
        public virtual Color FillColor
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FillColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.FillColor);
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FillColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FillColor = AxHost.GetOleColorFromColor(value);
            }
        }
        #endregion FillColor

        #region CtlForeColor
        /// <summary>
        /// Named CtlForeColor to stay separate from the inherited Control.ForeColor. It maps to the
        /// control's ForeColor, but unlike CtlBackColor it is a raw int with no Color conversion.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027085)]
        public virtual int CtlForeColor
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlForeColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ForeColor;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlForeColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ForeColor = value;
            }
        }
        #endregion CtlForeColor

        #region ScaleMode
        /// <summary>
        /// Passed through unchanged as a short. The wrapper checks no range, so the control alone
        /// decides what the value does.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027084)]
        public virtual short ScaleMode
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ScaleMode", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScaleMode;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ScaleMode", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScaleMode = value;
            }
        }
        #endregion ScaleMode

        #region MIN_val
        /// <summary>
        /// MIN_val and MAX_val are forwarded independently, and nothing here keeps MIN_val below
        /// MAX_val; values set in either order reach the control as given.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027083)]
        public virtual float MIN_val
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MIN_val", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MIN_val;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MIN_val", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MIN_val = value;
            }
        }
        #endregion MIN_val

        #region MAX_val
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027082)]
        public virtual float MAX_val
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MAX_val", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MAX_val;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MAX_val", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MAX_val = value;
            }
        }
        #endregion MAX_val

        #region Value
        /// <summary>
        /// Value is hidden from the Properties window and can only be reached from code. Like the
        /// other setters, it forwards the float without clamping it to MIN_val or MAX_val.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027081)]
        public virtual float Value
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Value", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Value;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Value", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Value = value;
            }
        }
        #endregion Value

        #region Max_places
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027080)]
        public virtual short Max_places
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Max_places", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Max_places;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Max_places", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Max_places = value;
            }
        }
        #endregion Max_places

        #region LOW_prs
        /// <summary>
        /// LOW_prs, MID_prs and HIGH_prs are three separate float properties hidden from the
        /// Properties window, and the wrapper imposes no ordering between them.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027079)]
        public virtual float LOW_prs
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("LOW_prs", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LOW_prs;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("LOW_prs", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LOW_prs = value;
            }
        }
        #endregion LOW_prs

        #region MID_prs
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027078)]
        public virtual float MID_prs
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MID_prs", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MID_prs;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MID_prs", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MID_prs = value;
            }
        }
        #endregion MID_prs

        #region HIGH_prs
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027077)]
        public virtual float HIGH_prs
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("HIGH_prs", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HIGH_prs;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("HIGH_prs", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HIGH_prs = value;
            }
        }
        #endregion HIGH_prs

        #region BP_Level
        /// <summary>
        /// BP_Level, Border1, Border2 and BorderStyle are short values that follow the same
        /// check-then-forward pattern as the properties above, with no range checks in the wrapper.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027076)]
        public virtual short BP_Level
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BP_Level", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BP_Level;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BP_Level", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BP_Level = value;
            }
        }
        #endregion BP_Level

        #region Border1
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027075)]
        public virtual short Border1
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Border1", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Border1;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Border1", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Border1 = value;
            }
        }
        #endregion Border1

        #region Border2
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027074)]
        public virtual short Border2
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Border2", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Border2;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Border2", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Border2 = value;
            }
        }
        #endregion Border2

        #region BorderStyle
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027073)]
        public virtual short BorderStyle
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BorderStyle;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BorderStyle = value;
            }
        }
        #endregion BorderStyle

        #region CurrentX
        /// <summary>
        /// CurrentX has no Browsable attribute, so unlike CurrentY it stays visible in the
        /// Properties window.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027072)]
        public virtual float CurrentX
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CurrentX", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurrentX;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CurrentX", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CurrentX = value;
            }
        }
        #endregion CurrentX
        #endregion properties

        #region events
        #region DblClick
        /// <summary>
        /// Fired through RaiseOnDblClick when the multicaster receives the control's DblClick
        /// callback.
        /// </summary>
        public event EventHandler DblClick;
        #endregion DblClick

        #region ClickEvent
        /// <summary>
        /// Raised for the control's Click callback. It is separate from the inherited Control.Click
        /// event, whose handlers the multicaster does not call.
        /// </summary>
        public event EventHandler ClickEvent;
        #endregion ClickEvent

        #region WriteProperties
        /// <summary>
        /// Handlers receive the property bag the control is writing to and may replace it through
        /// the event object's propBag field. The replacement is copied back to the control's ref
        /// argument.
        /// </summary>
        public event __SGraph_WritePropertiesEventHandler WriteProperties;
        #endregion WriteProperties

        #region ResizeEvent
        /// <summary>
        /// Raised for the control's Resize callback. Like ClickEvent, it is separate from the
        /// inherited Control.Resize event.
        /// </summary>
        public event EventHandler ResizeEvent;
        #endregion ResizeEvent

        #region ReadProperties
        /// <summary>
        /// Counterpart of WriteProperties for the control's ReadProperties callback, with the same
        /// replace-and-copy-back handling of the bag.
        /// </summary>
        public event __SGraph_ReadPropertiesEventHandler ReadProperties;
        #endregion ReadProperties

        #region InitProperties
        /// <summary>
        /// Raised for the control's InitProperties callback, with empty EventArgs.
        /// </summary>
        public event EventHandler InitProperties;
        #endregion InitProperties
        #endregion events

        #region methods
        #region ANALYZE
        /// <summary>
        /// Invokes the control's ANALYZE method and returns its result as an untyped object, which
        /// the wrapper neither inspects nor converts.
        /// </summary>
        public virtual object ANALYZE()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ANALYZE", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.ANALYZE();
        }
        #endregion ANALYZE

        #region RESET
        /// <summary>
        /// Same pattern as ANALYZE: throws InvalidActiveXStateException with MethodInvoke kind if
        /// no control is attached, and otherwise returns the control's result unchanged.
        /// </summary>
        public virtual object RESET()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("RESET", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.RESET();
        }
        #endregion RESET
        #endregion methods

        #region overrides
        /// <summary>
        /// Called by AxHost to connect events. Any exception here is swallowed, so the wrapper
        /// keeps working but its events never fire.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                // Created first so that the cookie below can hand it to the control as the sink.
                this.eventMulticaster = new AxSGraphEventMulticaster(this);
                // Connects the multicaster to the control's connection point for the __SGraph
                // event interface. If this throws, the catch below swallows the exception and
                // cookie stays null.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(__SGraph));
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Called by AxHost to break the event connection; after Disconnect the multicaster
        /// receives no further callbacks.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                // If CreateSink never assigned cookie, this call throws on a null reference and
                // the catch below swallows it, so nothing happens in that case.
                this.cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Called by AxHost once the ActiveX object exists, to fetch typed interfaces from it.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                // Casts the raw object from GetOcx to _SGraph. If the cast throws, the exception
                // is swallowed and ocx stays null, so every property and method then throws
                // InvalidActiveXStateException.
                this.ocx = (_SGraph)this.GetOcx();
            }
            catch (Exception)
            {
            }
        }
        #endregion overrides

        #region local methods
        /// <summary>
        /// Each Raise method first checks for subscribers: with no handlers attached the event
        /// field is null and the call does nothing. The sender is whatever the multicaster passes,
        /// which is the wrapper itself.
        /// </summary>
        internal void RaiseOnDblClick(object sender, EventArgs e)
        {
            if (this.DblClick != null)
            {
                this.DblClick(sender, e);
            }
        }

        internal void RaiseOnClickEvent(object sender, EventArgs e)
        {
            if (this.ClickEvent != null)
            {
                this.ClickEvent(sender, e);
            }
        }

        /// <summary>
        /// Handlers run in subscription order on one shared event object, so a later handler sees
        /// any propBag replacement made by an earlier one.
        /// </summary>
        internal void RaiseOnWriteProperties(object sender, __SGraph_WritePropertiesEvent e)
        {
            if (this.WriteProperties != null)
            {
                this.WriteProperties(sender, e);
            }
        }

        internal void RaiseOnResizeEvent(object sender, EventArgs e)
        {
            if (this.ResizeEvent != null)
            {
                this.ResizeEvent(sender, e);
            }
        }

        internal void RaiseOnReadProperties(object sender, __SGraph_ReadPropertiesEvent e)
        {
            if (this.ReadProperties != null)
            {
                this.ReadProperties(sender, e);
            }
        }

        internal void RaiseOnInitProperties(object sender, EventArgs e)
        {
            if (this.InitProperties != null)
            {
                this.InitProperties(sender, e);
            }
        }
        #endregion local methods
    }

    /// <summary>
    /// Event data for WriteProperties: a mutable holder whose public propBag field handlers may
    /// reassign.
    /// </summary>
    public class __SGraph_WritePropertiesEvent
    {
        public PropertyBag propBag;
        public __SGraph_WritePropertiesEvent(PropertyBag propBag)
        {
            this.propBag = propBag;
        }
    }

    /// <summary>
    /// Event data for ReadProperties, shaped the same as the WriteProperties class.
    /// </summary>
    public class __SGraph_ReadPropertiesEvent
    {
        public PropertyBag propBag;
        public __SGraph_ReadPropertiesEvent(PropertyBag propBag)
        {
            this.propBag = propBag;
        }
    }

    /// <summary>
    /// Implements the control's __SGraph event interface; the connection point calls these methods,
    /// and each one forwards to the owning AxSGraph's matching internal Raise method with the
    /// wrapper as sender.
    /// </summary>
    public class AxSGraphEventMulticaster : SmartGraph.__SGraph
    {
        #region variables
        /// <summary>
        /// Wrapper that receives every forwarded event; set once in the constructor.
        /// </summary>
        private AxSGraph parent;
        #endregion variables

        #region ctor
        public AxSGraphEventMulticaster(AxSGraph parent)
        {
            this.parent = parent;
        }
        #endregion ctor

        #region methods
        #region DblClick
        /// <summary>
        /// A new EventArgs is built for each call, because this callback takes no arguments.
        /// </summary>
        public virtual void DblClick()
        {
            this.parent.RaiseOnDblClick(this.parent, new EventArgs());
        }
        #endregion DblClick

        #region Click
        public virtual void Click()
        {
            this.parent.RaiseOnClickEvent(this.parent, new EventArgs());
        }
        #endregion Click

        #region WriteProperties
        /// <summary>
        /// The control passes the bag by reference, so it is wrapped in an event object, offered to
        /// handlers, then written back.
        /// </summary>
        public virtual void WriteProperties(ref PropertyBag propBag)
        {
            __SGraph_WritePropertiesEvent e = new __SGraph_WritePropertiesEvent(propBag);
            this.parent.RaiseOnWriteProperties(this.parent, e);
            // Copies the handlers' final choice back into the ref parameter. If no handler changed
            // e.propBag, the control gets back the same bag it passed in.
            propBag = e.propBag;
        }
        #endregion WriteProperties

        #region Resize
        public virtual void Resize()
        {
            this.parent.RaiseOnResizeEvent(this.parent, new EventArgs());
        }
        #endregion Resize

        #region ReadProperties
        public virtual void ReadProperties(ref PropertyBag propBag)
        {
            __SGraph_ReadPropertiesEvent e = new __SGraph_ReadPropertiesEvent(propBag);
            this.parent.RaiseOnReadProperties(this.parent, e);
            // Same copy-back as WriteProperties, so a handler that replaces e.propBag changes the
            // bag the control reads from.
            propBag = e.propBag;
        }
        #endregion ReadProperties

        #region InitProperties
        /// <summary>
        /// Forwards InitProperties with fresh empty EventArgs.
        /// </summary>
        public virtual void InitProperties()
        {
            this.parent.RaiseOnInitProperties(this.parent, new EventArgs());
        }
        #endregion InitProperties
        #endregion methods
    }
    /// <summary>
    /// Handler signatures for the two property-bag events; both take the wrapper as sender and the
    /// mutable event object as e.
    /// </summary>
    public delegate void __SGraph_ReadPropertiesEventHandler(object sender, __SGraph_ReadPropertiesEvent e);
    public delegate void __SGraph_WritePropertiesEventHandler(object sender, __SGraph_WritePropertiesEvent e);
}
