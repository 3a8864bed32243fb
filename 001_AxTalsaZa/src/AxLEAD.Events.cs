/*
 * Holds one private delegate field per event, with a read-only private property for each that
 * returns the field unchanged. Handlers reach the fields through the accessors and are read back
 * through the properties when an event is raised.
 */
namespace AxTalsaZa
{
    using System;

    /// <summary>
    /// The events' backing fields: the accessors in AxLEAD.EventAccessors.cs add to and remove from the letter fields,
    /// and the RaiseOn... methods in AxTalsaZa.cs read them as On&lt;event&gt;.
    /// </summary>
    public partial class AxLEAD
    {
        /// <summary>
        /// Uninitialised delegate fields start as null and return to null when the last handler is
        /// removed, so every reader must null-check before invoking.
        /// </summary>
        private EventHandler a;
        /// <summary>
        /// Delegates are immutable, so a caller that copies this value keeps invoking the handlers
        /// present at that moment even if one is removed before it finishes.
        /// </summary>
        private EventHandler OnClickEvent { get { return a; } }
        /// <summary>
        /// Each field holds a multicast delegate, so a handler added twice runs twice per raise.
        /// </summary>
        private EventHandler b;
        private EventHandler OnDblClick { get { return b; } }
        /// <summary>
        /// The key, mouse and other _DLeadEvents_ fields use their own handler types, so their
        /// handlers have different signatures from the plain EventHandler fields and cannot be
        /// combined with them.
        /// </summary>
        private _DLeadEvents_KeyDownEventHandler c;
        private _DLeadEvents_KeyDownEventHandler OnKeyDownEvent { get { return c; } }
        private _DLeadEvents_KeyPressEventHandler d;
        private _DLeadEvents_KeyPressEventHandler OnKeyPressEvent { get { return d; } }
        private _DLeadEvents_KeyUpEventHandler f;
        private _DLeadEvents_KeyUpEventHandler OnKeyUpEvent { get { return f; } }
        private _DLeadEvents_MouseDownEventHandler g;
        private _DLeadEvents_MouseDownEventHandler OnMouseDownEvent { get { return g; } }
        private _DLeadEvents_MouseMoveEventHandler h;
        private _DLeadEvents_MouseMoveEventHandler OnMouseMoveEvent { get { return h; } }
        private _DLeadEvents_MouseUpEventHandler i;
        private _DLeadEvents_MouseUpEventHandler OnMouseUpEvent { get { return i; } }
        private _DLeadEvents_ReadyStateChangeEventHandler j;
        private _DLeadEvents_ReadyStateChangeEventHandler OnReadyStateChange { get { return j; } }
        /// <summary>
        /// k, l, m, o, p, q, v, z and ab are plain EventHandler fields like a and b, so their
        /// handlers take only a sender and EventArgs.
        /// </summary>
        private EventHandler k;
        private EventHandler OnPaintEvent { get { return k; } }
        private EventHandler l;
        private EventHandler OnResizeEvent { get { return l; } }
        private EventHandler m;
        private EventHandler OnScroll { get { return m; } }
        private _DLeadEvents_ProgressStatusEventHandler n;
        private _DLeadEvents_ProgressStatusEventHandler OnProgressStatus { get { return n; } }
        private EventHandler o;
        private EventHandler OnTwainPage { get { return o; } }
        private EventHandler p;
        private EventHandler OnChange { get { return p; } }
        private EventHandler q;
        private EventHandler OnRgnChange { get { return q; } }
        private _DLeadEvents_AnnCreateEventHandler r;
        private _DLeadEvents_AnnCreateEventHandler OnAnnCreate { get { return r; } }
        private _DLeadEvents_AnnDestroyEventHandler s;
        private _DLeadEvents_AnnDestroyEventHandler OnAnnDestroy { get { return s; } }
        private _DLeadEvents_AnnClickedEventHandler t;
        private _DLeadEvents_AnnClickedEventHandler OnAnnClicked { get { return t; } }
        private _DLeadEvents_AnnDrawnEventHandler u;
        private _DLeadEvents_AnnDrawnEventHandler OnAnnDrawn { get { return u; } }
        private EventHandler v;
        private EventHandler OnLoadInfo { get { return v; } }
        private _DLeadEvents_AnnChangeEventHandler w;
        private _DLeadEvents_AnnChangeEventHandler OnAnnChange { get { return w; } }
        private EventHandler z;
        private EventHandler OnFilePage { get { return z; } }
        /// <summary>
        /// From aa onward the field names use two letters; each still pairs with exactly one On
        /// property in the line after it.
        /// </summary>
        private _DLeadEvents_AnimateEventHandler aa;
        private _DLeadEvents_AnimateEventHandler OnAnimate { get { return aa; } }
        private EventHandler ab;
        private EventHandler OnRubberBand { get { return ab; } }
        private _DLeadEvents_AnnSelectEventHandler ac;
        private _DLeadEvents_AnnSelectEventHandler OnAnnSelect { get { return ac; } }
        private _DLeadEvents_PaintNotificationEventHandler ad;
        private _DLeadEvents_PaintNotificationEventHandler OnPaintNotification { get { return ad; } }
        private _DLeadEvents_AnnLockedEventHandler ae;
        private _DLeadEvents_AnnLockedEventHandler OnAnnLocked { get { return ae; } }
        private _DLeadEvents_AnnUnlockedEventHandler af;
        private _DLeadEvents_AnnUnlockedEventHandler OnAnnUnlocked { get { return af; } }
        private _DLeadEvents_AnnHyperlinkEventHandler ag;
        private _DLeadEvents_AnnHyperlinkEventHandler OnAnnHyperlink { get { return ag; } }
        private _DLeadEvents_AnnHyperlinkMenuEventHandler ah;
        private _DLeadEvents_AnnHyperlinkMenuEventHandler OnAnnHyperlinkMenu { get { return ah; } }
        private _DLeadEvents_ZoomInDoneEventHandler ai;
        private _DLeadEvents_ZoomInDoneEventHandler OnZoomInDone { get { return ai; } }
        private _DLeadEvents_PanWinEventHandler aj;
        private _DLeadEvents_PanWinEventHandler OnPanWin { get { return aj; } }
        private _DLeadEvents_OLEDropFileEventHandler ak;
        private _DLeadEvents_OLEDropFileEventHandler OnOLEDropFile { get { return ak; } }
        /// <summary>
        /// OnAnnEnumerateEvent returns al as-is; like every property here it adds no locking, so
        /// adding or removing handlers on another thread during a raise is not coordinated by this
        /// code.
        /// </summary>
        private _DLeadEvents_AnnEnumerateEventHandler al;
        private _DLeadEvents_AnnEnumerateEventHandler OnAnnEnumerateEvent { get { return al; } }
    }
}
