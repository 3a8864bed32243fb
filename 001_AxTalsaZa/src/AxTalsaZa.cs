/*
 * Wraps an ActiveX imaging control for Windows Forms by deriving from AxHost. Method calls are
 * forwarded to the COM interface held in the ocx field, and the control's COM events are relayed
 * back as .NET events. AttachInterfaces obtains ocx once the control exists, and CreateSink then
 * registers an AxLEADEventMulticaster as the sink for the TalsaZa._DLeadEvents connection point.
 * Each incoming COM event reaches a multicaster method, which packs its arguments into a small
 * argument class and calls the matching internal Raise method on AxLEAD, which invokes any
 * subscribed handlers. The delegate types at the end give those handlers their typed signatures.
 */
namespace AxTalsaZa
{
	using System;
	using System.Runtime.InteropServices;
	using System.ComponentModel;
	using System.Drawing;
	using System.Windows.Forms;
	
	
	/// <summary>
	///    Represents the ActiveX instance of LEAD Technologies' LEADTOOLS
	/// </summary>
    public partial class AxLEAD : AxHost
	{
		#region Methods

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.CreateBitmap"]/*' />
		public virtual short CreateBitmap(float fWidth, float fHeight, short iBitsPerPixel) 
		{
			// Every wrapper in this region starts with this guard. ocx is assigned only in
			// AttachInterfaces, so while it is null (before the control is created, or after the
			// cast there failed) the call throws InvalidActiveXStateException naming this method
			// instead of a NullReferenceException.
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("CreateBitmap",AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Arguments pass to the control unchanged, and sizes and bit depths are not checked
			// here. Whatever the control does with out-of-range input, whether a status code or a
			// COM exception raised by interop, reaches the caller directly.
			short returnValue = ocx.CreateBitmap(fWidth, fHeight, iBitsPerPixel);
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.Render"]/*' />
		public virtual short Render(int hDC, float fLeft, float fTop, float fWidth, float fHeight) 
		{
			if ((ocx == null)) 
			{
                throw new AxHost.InvalidActiveXStateException("Render", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The hDC value is passed as a plain int and is neither obtained nor released here, so
			// its lifetime rests with the caller for the whole call.
			short returnValue = ocx.Render(hDC, fLeft, fTop, fWidth, fHeight);
			return returnValue;
		}
		
		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.GetBitmapDC"]/*' />
		public virtual int GetBitmapDC() 
		{
			if ((ocx == null)) 
			{
                throw new AxHost.InvalidActiveXStateException("GetBitmapDC", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The returned int is handed back as is; the wrapper keeps no copy, so nothing here
			// pairs it with a later ReleaseBitmapDC call.
			int returnValue = ocx.GetBitmapDC();
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.ReleaseBitmapDC"]/*' />
		public virtual short ReleaseBitmapDC() 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("ReleaseBitmapDC", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// No handle is passed in, and the wrapper keeps no state to check this call against an
			// earlier GetBitmapDC, so a second release goes straight to the control.
			short returnValue = ocx.ReleaseBitmapDC();
			return returnValue;
		}
		
		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.Halftone"]/*' />
		public virtual short Halftone(short iType, int iAngle) 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("Halftone", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// iType is a short while iAngle is an int; both are forwarded without conversion or
			// validation.
			short returnValue = ocx.Halftone(iType, iAngle);
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.Size"]/*' />
		public virtual short Size(float fWidth, float fHeight, short iFlags) 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("Size", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// fWidth and fHeight stay floats and iFlags is forwarded untouched; no rounding to
			// whole numbers happens in this wrapper.
			short returnValue = ocx.Size(fWidth, fHeight, iFlags);
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.Copy"]/*' />
		public virtual short Copy(short iFlags) 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("Copy", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The flags value goes straight to the control; this wrapper does not touch the
			// clipboard itself, and the short result is returned without inspection.
			short returnValue = ocx.Copy(iFlags);
			return returnValue;
		}
		
		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.Paste"]/*' />
		public virtual short Paste(short iFlags) 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("Paste", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// As with Copy, the flags are not interpreted here, and the control's result code is
			// returned unchanged.
			short returnValue = ocx.Paste(iFlags);
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.Load"]/*' />
		public virtual short Load(string pszName, short iBitsPerPixel, short iPage, short iPages) 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("Load", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// pszName is handed to COM interop as given. A null or nonexistent path is not checked
			// here, so whatever the control does with it is what the caller sees.
			short returnValue = ocx.Load(pszName, iBitsPerPixel, iPage, iPages);
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.SetDIB"]/*' />
		public virtual short SetDIB(int hDIB) 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("SetDIB", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The handle is forwarded as received; the wrapper neither takes ownership of it nor
			// frees it afterwards.
			short returnValue = ocx.SetDIB(hDIB);
			return returnValue;
		}
		
		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.GetDIB"]/*' />
		public virtual int GetDIB() 
		{
			if ((ocx == null)) 
			{
                throw new AxHost.InvalidActiveXStateException("GetDIB", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The returned int is passed through unchanged; freeing whatever it refers to is not
			// handled by this wrapper.
			int returnValue = ocx.GetDIB();
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.SetDDB"]/*' />
		public virtual short SetDDB(int hDC, int hBitmap, int hPalette) 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("SetDDB", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// All three handle values are forwarded in order as ints; none is checked for zero or
			// released here.
			short returnValue = ocx.SetDDB(hDC, hBitmap, hPalette);
			return returnValue;
		}
		
		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.GetDDB"]/*' />
		public virtual int GetDDB(int hDC) 
		{
			if ((ocx == null)) 
			{
                throw new AxHost.InvalidActiveXStateException("GetDDB", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The hDC argument is passed through and the resulting int returned as is, with no
			// ownership tracking in the wrapper.
			int returnValue = ocx.GetDDB(hDC);
			return returnValue;
		}
			
		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.RemapIntensity"]/*' />
		public virtual short RemapIntensity(short iChannel) 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("RemapIntensity", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The channel selector is not range-checked here; the control's status is returned
			// unchanged.
			short returnValue = ocx.RemapIntensity(iChannel);
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.GetHistogram"]/*' />
		public virtual short GetHistogram(short iChannel) 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("GetHistogram", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Only the channel goes in and only a short status comes back. Any histogram data the
			// control computes is not returned through this method.
			short returnValue = ocx.GetHistogram(iChannel);
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.ColorRes"]/*' />
		public virtual short ColorRes(short iBitsPerPixel, short iPalette, short iDither, short iColors) 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("ColorRes", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The four shorts are forwarded in the order bits per pixel, palette, dither, colors.
			// Because all share one type, swapping two of them would still compile and silently
			// send wrong values.
			short returnValue = ocx.ColorRes(iBitsPerPixel, iPalette, iDither, iColors);
			return returnValue;
		}
		
		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.Capture"]/*' />
		public virtual short Capture(int hDC, float fLeft, float fTop, float fWidth, float fHeight) 
		{
			if ((ocx == null)) 
			{
                throw new AxHost.InvalidActiveXStateException("Capture", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Same argument shape as Render, an int hDC followed by four float coordinates, all
			// forwarded without change.
			short returnValue = ocx.Capture(hDC, fLeft, fTop, fWidth, fHeight);
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.ColorSeparate"]/*' />
		public virtual short ColorSeparate(int iFlags) 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("ColorSeparate", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Unlike most wrappers here, the flags parameter is an int rather than a short,
			// matching the COM method; the result is still a short.
			short returnValue = ocx.ColorSeparate(iFlags);
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.ColorMerge"]/*' />
		public virtual short ColorMerge(int iFlags) 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("ColorMerge", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Takes the same int flags type as ColorSeparate and forwards it unchanged.
			short returnValue = ocx.ColorMerge(iFlags);
			return returnValue;
		}
		
		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.Underlay"]/*' />
		public virtual short Underlay(int hBitmap, short iFlags) 
		{
			if ((ocx == null)) 
			{
                throw new AxHost.InvalidActiveXStateException("Underlay", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The bitmap handle is an int and the flags a short; both are passed through without
			// validation or ownership change.
			short returnValue = ocx.Underlay(hBitmap, iFlags);
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.Combine"]/*' />
		public virtual short Combine(float fLeft, float fTop, float fWidth, float fHeight, int hBitmap, float fSrcLeft, float fSrcTop, int iFlags) 
		{
			if ((ocx == null)) 
			{
                throw new AxHost.InvalidActiveXStateException("Combine", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Eight arguments are forwarded positionally: the four floats named left, top, width
			// and height, the bitmap handle, the two source-origin floats and an int flags value.
			// Since the coordinates are all floats, a reordering mistake here would still compile.
			short returnValue = ocx.Combine(fLeft, fTop, fWidth, fHeight, hBitmap, fSrcLeft, fSrcTop, iFlags);
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.SetDstRect"]/*' />
		public virtual short SetDstRect(float fLeft, float fTop, float fWidth, float fHeight) 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("SetDstRect", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The parameters are named left, top, width and height rather than two corners. A box
			// spanning x 10 to 110 and y 20 to 70 would therefore be sent as 10, 20, 100, 50.
			short returnValue = ocx.SetDstRect(fLeft, fTop, fWidth, fHeight);
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.SetDstClipRect"]/*' />
		public virtual short SetDstClipRect(float fLeft, float fTop, float fWidth, float fHeight) 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("SetDstClipRect", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Same four-float shape as SetDstRect; the wrapper does not check that the clip area
			// lies inside the destination rectangle.
			short returnValue = ocx.SetDstClipRect(fLeft, fTop, fWidth, fHeight);
			return returnValue;
		}
		
		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.SetSrcRect"]/*' />
		public virtual short SetSrcRect(float fLeft, float fTop, float fWidth, float fHeight) 
		{
			if ((ocx == null)) 
			{
                throw new AxHost.InvalidActiveXStateException("SetSrcRect", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Forwarded unchanged; no check here ties the source rectangle to the current bitmap
			// size.
			short returnValue = ocx.SetSrcRect(fLeft, fTop, fWidth, fHeight);
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.SetSrcClipRect"]/*' />
		public virtual short SetSrcClipRect(float fLeft, float fTop, float fWidth, float fHeight) 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("SetSrcClipRect", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Same shape as SetSrcRect, with no relation between the two rectangles enforced by
			// the wrapper.
			short returnValue = ocx.SetSrcClipRect(fLeft, fTop, fWidth, fHeight);
			return returnValue;
		}
		
		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.Trim"]/*' />
		public virtual short Trim(float fLeft, float fTop, float fWidth, float fHeight) 
		{
			if ((ocx == null)) 
			{
                throw new AxHost.InvalidActiveXStateException("Trim", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The four floats are passed through; a zero or negative width or height is not caught
			// here.
			short returnValue = ocx.Trim(fLeft, fTop, fWidth, fHeight);
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.HistoContrast"]/*' />
		public virtual short HistoContrast(short iChange) 
		{
			if ((ocx == null))
			{
                throw new AxHost.InvalidActiveXStateException("HistoContrast", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// iChange is a signed short, so negative and positive amounts alike can be passed; the
			// wrapper applies no bounds.
			short returnValue = ocx.HistoContrast(iChange);
			return returnValue;
		}
		
		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.GetFileInfo"]/*' />
		public virtual short GetFileInfo(string pszName, short iPage) 
		{
			if ((ocx == null)) 
			{
                throw new AxHost.InvalidActiveXStateException("GetFileInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Like Load, the file name and page are passed straight through, and only the short
			// status comes back from this call.
			short returnValue = ocx.GetFileInfo(pszName, iPage);
			return returnValue;
		}

		/// <include file='doc\LEADControl.uex' path='docs/doc[@for="LEAD.SaveWithStamp"]/*' />
		public virtual short SaveWithStamp(string pszName, short iFormat, short iBitsPerPixel, short iQuality, float fStampWidth, float fStampHeight, short iStampBits) 
		{
			if ((ocx == null))
			{
				throw new AxHost.InvalidActiveXStateException("SaveWithStamp", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Seven arguments are forwarded positionally. The three shorts before the two floats
			// and the trailing short can be transposed without a compile error, so argument order
			// matters when editing calls.
			short returnValue = ocx.SaveWithStamp(pszName, iFormat, iBitsPerPixel, iQuality, fStampWidth, fStampHeight, iStampBits);
			return returnValue;
		}
		
		#endregion

		#region Sink helper routines.

        /// <summary>
        /// Creates a connection with a connection point. Derived classes can 
        /// override this method to make a connection between the managed
        /// client and the ActiveX control.
        /// </summary>
        protected override void CreateSink()
        {
            try 
            {
                // The multicaster keeps a reference to this control, so its COM callbacks can
                // reach the internal Raise methods below.
                eventMulticaster = new AxLEADEventMulticaster(this);

                // This advises the control's connection point for _DLeadEvents with the
                // multicaster as sink. If ocx is null or the advise fails, the exception is
                // swallowed and cookie is not assigned, so no COM events reach .NET handlers.
                cookie = new AxHost.ConnectionPointCookie(ocx,
                    eventMulticaster,
                    typeof(TalsaZa._DLeadEvents));
            } 
            catch (Exception) 
            {
            }
        
        }

        /// <summary>
        /// Detaches from a connection point. Derived classes can 
        /// override this method to break a connection between the managed
        /// client and the the ActiveX control.
        /// </summary>
        protected override void DetachSink() 
        {
            try 
            {
                // Disconnect unadvises the sink registered in CreateSink. If that registration
                // never succeeded, cookie is not set and the resulting exception is swallowed like
                // any other.
                cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }
        
        /// <summary>
        /// This method is called by the Create method after the underlying ActiveX control
        /// has been created. Derived classes can override this method to get a reference to
        /// the underlying control. Overrides must call the base class for this method.
        /// </summary>
        protected override void AttachInterfaces() 
        {
            try 
            {
                // GetOcx returns the underlying COM object, and the cast binds it to the interface
                // every wrapper calls. A failed cast is ignored and ocx is left as it was, so
                // while it stays null each wrapper throws InvalidActiveXStateException.
                ocx = (TalsaZa._DLead)GetOcx();
            }
            catch (Exception)
            {
            }
        }

		#endregion

        #region OnXXXX for dynamically hooking and unhooking events

        /// <summary>
        /// Each Raise method is internal so the multicaster can call it. The null check means a COM
        /// event with no .NET subscriber is simply dropped instead of throwing
        /// NullReferenceException.
        /// </summary>
        internal void RaiseOnClickEvent(object sender, EventArgs e)
        {
            if (OnClickEvent != null) 
                OnClickEvent(sender, e);
        }
        
        /// <summary>
        /// Called with the AxLEAD control as sender, because the multicaster passes its parent
        /// rather than itself.
        /// </summary>
        internal void RaiseOnDblClick(object sender, EventArgs e)
        {
            if (OnDblClick != null) 
                OnDblClick(sender, e);
        }

        /// <summary>
        /// Handlers receive the same argument object the multicaster reads afterwards, so a handler
        /// that changes e.keyCode changes the key code returned to the control.
        /// </summary>
        internal void RaiseOnKeyDownEvent(object sender, _DLeadEvents_KeyDownEvent e)
        {
            if (OnKeyDownEvent != null) 
                OnKeyDownEvent(sender, e);
        }
        
        /// <summary>
        /// Like KeyDown, e.keyAscii is read back after this returns, so handler edits reach the
        /// control.
        /// </summary>
        internal void RaiseOnKeyPressEvent(object sender, _DLeadEvents_KeyPressEvent e)
        {
            if (OnKeyPressEvent != null) 
                OnKeyPressEvent(sender, e);
        }
        
        /// <summary>
        /// Only e.keyCode is read back after this returns; changes to e.shift are discarded.
        /// </summary>
        internal void RaiseOnKeyUpEvent(object sender, _DLeadEvents_KeyUpEvent e)
        {
            if (OnKeyUpEvent != null) 
                OnKeyUpEvent(sender, e);
        }

        /// <summary>
        /// The mouse argument objects are not read back, so handler changes to them have no effect
        /// on the control.
        /// </summary>
        internal void RaiseOnMouseDownEvent(object sender, _DLeadEvents_MouseDownEvent e)
        {
            if (OnMouseDownEvent != null) 
                OnMouseDownEvent(sender, e);
        }
        
        internal void RaiseOnMouseMoveEvent(object sender, _DLeadEvents_MouseMoveEvent e)
        {
            if (OnMouseMoveEvent != null) 
                OnMouseMoveEvent(sender, e);
        }
        
        internal void RaiseOnMouseUpEvent(object sender, _DLeadEvents_MouseUpEvent e)
        {
            if (OnMouseUpEvent != null) 
                OnMouseUpEvent(sender, e);
        }

        /// <summary>
        /// readyState is delivered as the int the control passed, with no mapping here.
        /// </summary>
        internal void RaiseOnReadyStateChange(object sender, _DLeadEvents_ReadyStateChangeEvent e)
        {
            if (OnReadyStateChange != null) 
                OnReadyStateChange(sender, e);
        }

        /// <summary>
        /// A fresh EventArgs is created per call by the multicaster; it carries no data.
        /// </summary>
        internal void RaiseOnPaintEvent(object sender, EventArgs e)
        {
            if (OnPaintEvent != null) 
                OnPaintEvent(sender, e);
        }
        
        internal void RaiseOnResizeEvent(object sender, EventArgs e)
        {
            if (OnResizeEvent != null) 
                OnResizeEvent(sender, e);
        }

        internal void RaiseOnScroll(object sender, EventArgs e)
        {
            if (OnScroll != null) 
                OnScroll(sender, e);
        }
        
        /// <summary>
        /// The value arrives as received; the multicaster neither clamps it nor copies it back.
        /// </summary>
        internal void RaiseOnProgressStatus(object sender, _DLeadEvents_ProgressStatusEvent e)
        {
            if (OnProgressStatus != null) 
                OnProgressStatus(sender, e);
        }
        
        internal void RaiseOnTwainPage(object sender, EventArgs e)
        {
            if (OnTwainPage != null) 
                OnTwainPage(sender, e);
        }

        internal void RaiseOnChange(object sender, EventArgs e)
        {
            if (OnChange != null) 
                OnChange(sender, e);
        }

        internal void RaiseOnRgnChange(object sender, EventArgs e)
        {
            if (OnRgnChange != null) 
                OnRgnChange(sender, e);
        }

        /// <summary>
        /// The annotation Raise methods below each carry a single int hObject, except select,
        /// hyperlink and hyperlink-menu, which carry the extra values their argument classes
        /// define.
        /// </summary>
        internal void RaiseOnAnnCreate(object sender, _DLeadEvents_AnnCreateEvent e)
        {
            if (OnAnnCreate != null) 
                OnAnnCreate(sender, e);
        }
        
        internal void RaiseOnAnnDestroy(object sender, _DLeadEvents_AnnDestroyEvent e)
        {
            if (OnAnnDestroy != null) 
                OnAnnDestroy(sender, e);
        }
        
        internal void RaiseOnAnnClicked(object sender, _DLeadEvents_AnnClickedEvent e)
        {
            if (OnAnnClicked != null) 
                OnAnnClicked(sender, e);
        }
        
        internal void RaiseOnAnnDrawn(object sender, _DLeadEvents_AnnDrawnEvent e)
        {
            if (OnAnnDrawn != null) 
                OnAnnDrawn(sender, e);
        }

        internal void RaiseOnLoadInfo(object sender, EventArgs e)
        {
            if (OnLoadInfo != null) 
                OnLoadInfo(sender, e);
        }
        
        internal void RaiseOnAnnChange(object sender, _DLeadEvents_AnnChangeEvent e)
        {
            if (OnAnnChange != null) 
                OnAnnChange(sender, e);
        }

        internal void RaiseOnFilePage(object sender, EventArgs e)
        {
            if (OnFilePage != null) 
                OnFilePage(sender, e);
        }
        
        internal void RaiseOnAnimate(object sender, _DLeadEvents_AnimateEvent e)
        {
            if (OnAnimate != null) 
                OnAnimate(sender, e);
        }
        
        internal void RaiseOnRubberBand(object sender, EventArgs e)
        {
            if (OnRubberBand != null) 
                OnRubberBand(sender, e);
        }
        
        /// <summary>
        /// e.aObjects is the raw object the control sent, passed without conversion; its length is
        /// not checked against e.uCount.
        /// </summary>
        internal void RaiseOnAnnSelect(object sender, _DLeadEvents_AnnSelectEvent e)
        {
            if (OnAnnSelect != null) 
                OnAnnSelect(sender, e);
        }
        
        internal void RaiseOnPaintNotification(object sender, _DLeadEvents_PaintNotificationEvent e)
        {
            if (OnPaintNotification != null) 
                OnPaintNotification(sender, e);
        }
        
        internal void RaiseOnAnnLocked(object sender, _DLeadEvents_AnnLockedEvent e)
        {
            if (OnAnnLocked != null) 
                OnAnnLocked(sender, e);
        }
        
        internal void RaiseOnAnnUnlocked(object sender, _DLeadEvents_AnnUnlockedEvent e)
        {
            if (OnAnnUnlocked != null) 
                OnAnnUnlocked(sender, e);
        }

        /// <summary>
        /// All seven hyperlink values are delivered in one argument object and none is read back.
        /// </summary>
        internal void RaiseOnAnnHyperlink(object sender, _DLeadEvents_AnnHyperlinkEvent e)
        {
            if (OnAnnHyperlink != null) 
                OnAnnHyperlink(sender, e);
        }

        internal void RaiseOnAnnHyperlinkMenu(object sender, _DLeadEvents_AnnHyperlinkMenuEvent e)
        {
            if (OnAnnHyperlinkMenu != null) 
                OnAnnHyperlinkMenu(sender, e);
        }

        internal void RaiseOnZoomInDone(object sender, _DLeadEvents_ZoomInDoneEvent e)
        {
            if (OnZoomInDone != null) 
                OnZoomInDone(sender, e);
        }

        internal void RaiseOnPanWin(object sender, _DLeadEvents_PanWinEvent e)
        {
            if (OnPanWin != null) 
                OnPanWin(sender, e);
        }

        /// <summary>
        /// The file name string reaches handlers exactly as the control passed it.
        /// </summary>
        internal void RaiseOnOLEDropFile(object sender, _DLeadEvents_OLEDropFileEvent e)
        {
            if (OnOLEDropFile != null) 
                OnOLEDropFile(sender, e);
        }
        
        /// <summary>
        /// Paired with the multicaster's AnnEnumerate method, whose name lacks the Event suffix
        /// used here.
        /// </summary>
        internal void RaiseOnAnnEnumerateEvent(object sender, _DLeadEvents_AnnEnumerateEvent e)
        {
            if (OnAnnEnumerateEvent != null) 
                OnAnnEnumerateEvent(sender, e);
        }

        #endregion
    }

    #region _DLeadEvents types for non Blittable Types

    /// <summary>
    /// Fields are public and writable so handlers can change them. The multicaster copies keyCode
    /// back to the control's ref parameter after handlers run, but shift is only read.
    /// </summary>
    public class _DLeadEvents_KeyDownEvent
    {
      public short keyCode;
      public short shift;
      
      public _DLeadEvents_KeyDownEvent(
                   short keyCode, 
                                short shift)
      {
          this.keyCode = keyCode;
          this.shift = shift;
      }

    }


    /// <summary>
    /// keyAscii is copied back after handlers run. For example, a handler that sets e.keyAscii to 0
    /// makes KeyPress write 0 into the control's ref argument.
    /// </summary>
    public class _DLeadEvents_KeyPressEvent
    {
      public short keyAscii;
      
      public _DLeadEvents_KeyPressEvent(
                   short keyAscii)
      {
          this.keyAscii = keyAscii;
      }

    }


    /// <summary>
    /// Same shape and write-back rule as the key-down class: keyCode returns to the control, shift
    /// does not.
    /// </summary>
    public class _DLeadEvents_KeyUpEvent
    {
      public short keyCode;
      public short shift;
      
      public _DLeadEvents_KeyUpEvent(
                   short keyCode, 
                                short shift)
      {
          this.keyCode = keyCode;
          this.shift = shift;
      }

    }

    /// <summary>
    /// Holds button, shift and the x and y values. The multicaster reads none of these back, so
    /// changing them in a handler does not affect the control.
    /// </summary>
    public class _DLeadEvents_MouseDownEvent
    {
      public short button;
      public short shift;
      public int x;
      public int y;
      
      public _DLeadEvents_MouseDownEvent(
                   short button, 
                   short shift, 
                   int x, 
                   int y)
      {
          this.button = button;
          this.shift = shift;
          this.x = x;
          this.y = y;
      }

    }


    /// <summary>
    /// Same fields and no-write-back rule as the mouse-down class.
    /// </summary>
    public class _DLeadEvents_MouseMoveEvent
    {
      public short button;
      public short shift;
      public int x;
      public int y;
      
      public _DLeadEvents_MouseMoveEvent(
                   short button, 
                   short shift, 
                   int x, 
                   int y)
      {
          this.button = button;
          this.shift = shift;
          this.x = x;
          this.y = y;
      }

    }


    /// <summary>
    /// Same fields and no-write-back rule as the other mouse classes.
    /// </summary>
    public class _DLeadEvents_MouseUpEvent
    {
      public short button;
      public short shift;
      public int x;
      public int y;
      
      public _DLeadEvents_MouseUpEvent(
                   short button, 
                   short shift, 
                   int x, 
                   int y)
      {
          this.button = button;
          this.shift = shift;
          this.x = x;
          this.y = y;
      }

    }


    /// <summary>
    /// readyState is a single int, stored as received.
    /// </summary>
    public class _DLeadEvents_ReadyStateChangeEvent
    {
      public int readyState;
      
      public _DLeadEvents_ReadyStateChangeEvent(
                   int readyState)
      {
          this.readyState = readyState;
      }

    }


    /// <summary>
    /// A single short, stored as received and never read back.
    /// </summary>
    public class _DLeadEvents_ProgressStatusEvent
    {
      public short iPercent;
      
      public _DLeadEvents_ProgressStatusEvent(
                   short iPercent)
      {
          this.iPercent = iPercent;
      }

    }


    /// <summary>
    /// hObject is an int handle value; this and the other single-hObject annotation classes differ
    /// only in type name, which keeps each handler signature distinct.
    /// </summary>
    public class _DLeadEvents_AnnCreateEvent
    {
      public int hObject;
      
      public _DLeadEvents_AnnCreateEvent(
                   int hObject)
      {
          this.hObject = hObject;
      }

    }


    public class _DLeadEvents_AnnDestroyEvent
    {
      public int hObject;
      
      public _DLeadEvents_AnnDestroyEvent(
                   int hObject)
      {
          this.hObject = hObject;
      }

    }


    public class _DLeadEvents_AnnClickedEvent
    {
      public int hObject;
      
      public _DLeadEvents_AnnClickedEvent(
                   int hObject)
      {
          this.hObject = hObject;
      }

    }


    public class _DLeadEvents_AnnDrawnEvent
    {
      public int hObject;
      
      public _DLeadEvents_AnnDrawnEvent(
                   int hObject)
      {
          this.hObject = hObject;
      }

    }


    public class _DLeadEvents_AnnChangeEvent
    {
      public int hObject;
      
      public _DLeadEvents_AnnChangeEvent(
                   int hObject)
      {
          this.hObject = hObject;
      }

    }


    /// <summary>
    /// bEnable is the only field, a bool copied straight from the COM callback.
    /// </summary>
    public class _DLeadEvents_AnimateEvent
    {
      public bool bEnable;
      
      public _DLeadEvents_AnimateEvent(
                   bool bEnable)
      {
          this.bEnable = bEnable;
      }

    }


    /// <summary>
    /// aObjects is typed object because the control hands over whatever it passes; uCount is stored
    /// separately and is not checked against aObjects.
    /// </summary>
    public class _DLeadEvents_AnnSelectEvent
    {
      public object aObjects;
      public short uCount;
      
      public _DLeadEvents_AnnSelectEvent(
                   object aObjects, 
                                short uCount)
      {
          this.aObjects = aObjects;
          this.uCount = uCount;
      }

    }


    /// <summary>
    /// Two shorts stored in the order the callback supplies them.
    /// </summary>
    public class _DLeadEvents_PaintNotificationEvent
    {
      public short uPass;
      public short uType;
      
      public _DLeadEvents_PaintNotificationEvent(
                   short uPass, 
                   short uType)
      {
          this.uPass = uPass;
          this.uType = uType;
      }

    }


    public class _DLeadEvents_AnnLockedEvent
    {
      public int hObject;
      
      public _DLeadEvents_AnnLockedEvent(
                   int hObject)
      {
          this.hObject = hObject;
      }

    }


    public class _DLeadEvents_AnnUnlockedEvent
    {
      public int hObject;
      
      public _DLeadEvents_AnnUnlockedEvent(
                   int hObject)
      {
          this.hObject = hObject;
      }

    }


    /// <summary>
    /// Holds five fixed int parameters alongside iParamCount. Nothing here checks iParamCount
    /// against five, so all five fields are always filled whatever the count says.
    /// </summary>
    public class _DLeadEvents_AnnHyperlinkEvent
    {
      public int hObject;
      public short iParamCount;
      public int lParam1;
      public int lParam2;
      public int lParam3;
      public int lParam4;
      public int lParam5;
      
      public _DLeadEvents_AnnHyperlinkEvent(
                   int hObject, 
                   short iParamCount, 
                   int lParam1, 
                   int lParam2, 
                   int lParam3, 
                   int lParam4, 
                   int lParam5)
      {
          this.hObject = hObject;
          this.iParamCount = iParamCount;
          this.lParam1 = lParam1;
          this.lParam2 = lParam2;
          this.lParam3 = lParam3;
          this.lParam4 = lParam4;
          this.lParam5 = lParam5;
      }

    }

    /// <summary>
    /// Same shape as the select class: an untyped object plus a separate short count, neither
    /// validated.
    /// </summary>
    public class _DLeadEvents_AnnHyperlinkMenuEvent
    {
      public object aObjects;
      public short uCount;
      
      public _DLeadEvents_AnnHyperlinkMenuEvent(
                   object aObjects, 
                                short uCount)
      {
          this.aObjects = aObjects;
          this.uCount = uCount;
      }

    }

    /// <summary>
    /// x and y are ints stored as received; no coordinate conversion is done.
    /// </summary>
    public class _DLeadEvents_ZoomInDoneEvent
    {
      public int x;
      public int y;
      
      public _DLeadEvents_ZoomInDoneEvent(
                   int x, 
                   int y)
      {
          this.x = x;
          this.y = y;
      }

    }


    /// <summary>
    /// The handle value is an int and the flag a short, both stored as received.
    /// </summary>
    public class _DLeadEvents_PanWinEvent
    {
      public int hPanWin;
      public short iFlag;
      
      public _DLeadEvents_PanWinEvent(
                   int hPanWin, 
                   short iFlag)
      {
          this.hPanWin = hPanWin;
          this.iFlag = iFlag;
      }

    }


    /// <summary>
    /// The single string field is set from the callback argument without checks.
    /// </summary>
    public class _DLeadEvents_OLEDropFileEvent
    {
      public string pszName;
      
      public _DLeadEvents_OLEDropFileEvent(
                   string pszName)
      {
          this.pszName = pszName;
      }
    }


	/// <summary>
	/// A single int hObject, filled by the multicaster's AnnEnumerate callback.
	/// </summary>
	public class _DLeadEvents_AnnEnumerateEvent
    {
      public int hObject;
      
      public _DLeadEvents_AnnEnumerateEvent(
                   int hObject)
      {
          this.hObject = hObject;
      }
    }


    #endregion

    #region Event Multicaster class

    /// <summary>
    /// With no class interface generated, COM clients see only the _DLeadEvents interface this
    /// class implements, which is the interface ConnectionPointCookie advises.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxLEADEventMulticaster : TalsaZa._DLeadEvents
    {
        /// <summary>
        /// Set once in the constructor. Every callback uses it both to reach the Raise method and
        /// as the sender handed to handlers.
        /// </summary>
        private AxLEAD parent;

        public AxLEADEventMulticaster(AxLEAD parent)
        {
            this.parent = parent;
        }

        
        /// <summary>
        /// Each parameterless callback allocates a new EventArgs and raises the matching event; no
        /// data flows back to the control.
        /// </summary>
        public virtual void Click()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnClickEvent(parent, e);
        }
        
        public virtual void DblClick()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnDblClick(parent, e);
        }

        public virtual void KeyDown(ref short keyCode, short shift)
        {
            _DLeadEvents_KeyDownEvent e = new _DLeadEvents_KeyDownEvent(keyCode, shift);
            parent.RaiseOnKeyDownEvent(parent, e);
            // The write-back runs after all handlers finish, so with several handlers the last
            // value written wins.
            keyCode = e.keyCode;
        }
        
        public virtual void KeyPress  (ref short keyAscii)
        {
            _DLeadEvents_KeyPressEvent e = new _DLeadEvents_KeyPressEvent(keyAscii);
            parent.RaiseOnKeyPressEvent(parent, e);
            // Copying back makes handler edits to keyAscii visible to the control after the event
            // returns.
            keyAscii = e.keyAscii;
        }
        
        public virtual void KeyUp(ref short keyCode, short shift)
        {
            _DLeadEvents_KeyUpEvent e = new _DLeadEvents_KeyUpEvent(keyCode, shift);
            parent.RaiseOnKeyUpEvent(parent, e);
            // Only keyCode is written back; shift was passed by value and cannot be changed.
            keyCode = e.keyCode;
        }

        /// <summary>
        /// Parameters are by value here, so the argument object is discarded after raising and
        /// nothing returns to the control.
        /// </summary>
        public virtual void MouseDown (short button, short shift, int x, int y)
        {
            _DLeadEvents_MouseDownEvent e = new _DLeadEvents_MouseDownEvent(button, shift, x, y);
            parent.RaiseOnMouseDownEvent(parent, e);
        }
        
        public virtual void MouseMove (short button, short shift, int x, int y)
        {
            _DLeadEvents_MouseMoveEvent e = new _DLeadEvents_MouseMoveEvent(button, shift, x, y);
            parent.RaiseOnMouseMoveEvent(parent, e);
        }
        
        public virtual void MouseUp  (short button, short shift, int x, int y)
        {
            _DLeadEvents_MouseUpEvent e = new _DLeadEvents_MouseUpEvent(button, shift, x, y);
            parent.RaiseOnMouseUpEvent(parent, e);
        }

        /// <summary>
        /// The int is wrapped unchanged and nothing is written back.
        /// </summary>
        public virtual void ReadyStateChange  (int readyState)
        {
            _DLeadEvents_ReadyStateChangeEvent e = new _DLeadEvents_ReadyStateChangeEvent(readyState);
            parent.RaiseOnReadyStateChange(parent, e);
        }

        public virtual void Paint()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnPaintEvent(parent, e);
        }
        
        public virtual void Resize()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnResizeEvent(parent, e);
        }

        public virtual void Scroll()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnScroll(parent, e);
        }
        
        /// <summary>
        /// The value is wrapped and raised; handlers cannot change what the control sees.
        /// </summary>
        public virtual void ProgressStatus(short iPercent)
        {
            _DLeadEvents_ProgressStatusEvent e = new _DLeadEvents_ProgressStatusEvent(iPercent);
            parent.RaiseOnProgressStatus(parent, e);
        }
        
        public virtual void TwainPage()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnTwainPage(parent, e);
        }

        public virtual void Change()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnChange(parent, e);
        }

        public virtual void RgnChange()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnRgnChange(parent, e);
        }

        /// <summary>
        /// Each annotation callback wraps its hObject in a new argument object per call, so
        /// handlers never share instances across events.
        /// </summary>
        public virtual void AnnCreate(int hObject)
        {
            _DLeadEvents_AnnCreateEvent e = new _DLeadEvents_AnnCreateEvent(hObject);
            parent.RaiseOnAnnCreate(parent, e);
        }
        
        public virtual void AnnDestroy(int hObject)
        {
            _DLeadEvents_AnnDestroyEvent e = new _DLeadEvents_AnnDestroyEvent(hObject);
            parent.RaiseOnAnnDestroy(parent, e);
        }
        
        public virtual void AnnClicked(int hObject)
        {
            _DLeadEvents_AnnClickedEvent e = new _DLeadEvents_AnnClickedEvent(hObject);
            parent.RaiseOnAnnClicked(parent, e);
        }
        
        public virtual void AnnDrawn(int hObject)
        {
            _DLeadEvents_AnnDrawnEvent e = new _DLeadEvents_AnnDrawnEvent(hObject);
            parent.RaiseOnAnnDrawn(parent, e);
        }

        public virtual void LoadInfo()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnLoadInfo(parent, e);
        }
        
        public virtual void AnnChange(int hObject)
        {
            _DLeadEvents_AnnChangeEvent e = new _DLeadEvents_AnnChangeEvent(hObject);
            parent.RaiseOnAnnChange(parent, e);
        }

        public virtual void FilePage()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnFilePage(parent, e);
        }
        
        public virtual void Animate(bool bEnable)
        {
            _DLeadEvents_AnimateEvent e = new _DLeadEvents_AnimateEvent(bEnable);
            parent.RaiseOnAnimate(parent, e);
        }
        
        public virtual void RubberBand()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnRubberBand(parent, e);
        }
        
        /// <summary>
        /// aObjects and uCount are forwarded together as received, without unpacking the object.
        /// </summary>
        public virtual void AnnSelect(object aObjects, short uCount)
        {
            _DLeadEvents_AnnSelectEvent e = new _DLeadEvents_AnnSelectEvent(aObjects, uCount);
            parent.RaiseOnAnnSelect(parent, e);
        }
        
        public virtual void PaintNotification(short uPass, short uType)
        {
            _DLeadEvents_PaintNotificationEvent e = new _DLeadEvents_PaintNotificationEvent(uPass, uType);
            parent.RaiseOnPaintNotification(parent, e);
        }
        
        public virtual void AnnLocked(int hObject)
        {
            _DLeadEvents_AnnLockedEvent e = new _DLeadEvents_AnnLockedEvent(hObject);
            parent.RaiseOnAnnLocked(parent, e);
        }
        
        public virtual void AnnUnlocked(int hObject)
        {
            _DLeadEvents_AnnUnlockedEvent e = new _DLeadEvents_AnnUnlockedEvent(hObject);
            parent.RaiseOnAnnUnlocked(parent, e);
        }

        /// <summary>
        /// The seven values are copied in order into one argument object; a parameter-order
        /// mismatch would compile, since five of them are ints.
        /// </summary>
        public virtual void AnnHyperlink(int hObject, short iParamCount, int lParam1, int lParam2, int lParam3, int lParam4, int lParam5)
        {
            _DLeadEvents_AnnHyperlinkEvent e = new _DLeadEvents_AnnHyperlinkEvent(hObject, iParamCount, lParam1, lParam2, lParam3, lParam4, lParam5);
            parent.RaiseOnAnnHyperlink(parent, e);
        }

        public virtual void AnnHyperlinkMenu(object aObjects, short uCount)
        {
            _DLeadEvents_AnnHyperlinkMenuEvent e = new _DLeadEvents_AnnHyperlinkMenuEvent(aObjects, uCount);
            parent.RaiseOnAnnHyperlinkMenu(parent, e);
        }

        public virtual void ZoomInDone(int x, int y)
        {
            _DLeadEvents_ZoomInDoneEvent e = new _DLeadEvents_ZoomInDoneEvent(x, y);
            parent.RaiseOnZoomInDone(parent, e);
        }

        public virtual void PanWin(int hPanWin, short iFlag)
        {
            _DLeadEvents_PanWinEvent e = new _DLeadEvents_PanWinEvent(hPanWin, iFlag);
            parent.RaiseOnPanWin(parent, e);
        }

        /// <summary>
        /// The string is forwarded unchanged and handler edits to it are not returned.
        /// </summary>
        public virtual void OLEDropFile(string pszName)
        {
            _DLeadEvents_OLEDropFileEvent e = new _DLeadEvents_OLEDropFileEvent(pszName);
            parent.RaiseOnOLEDropFile(parent, e);
        }

        /// <summary>
        /// Calls RaiseOnAnnEnumerateEvent, whose name differs in form from the other Raise methods.
        /// </summary>
        public virtual void AnnEnumerate(int hObject)
        {
            _DLeadEvents_AnnEnumerateEvent e = new _DLeadEvents_AnnEnumerateEvent(hObject);
            parent.RaiseOnAnnEnumerateEvent(parent, e);
        }
    }

    #endregion

    #region Event delegates for non Blittable Event argument types

    /// <summary>
    /// Each delegate types its second argument as the matching argument class, so handlers read
    /// fields directly without casting from EventArgs.
    /// </summary>
    public delegate void _DLeadEvents_KeyDownEventHandler(object sender, AxTalsaZa._DLeadEvents_KeyDownEvent e);

    public delegate void _DLeadEvents_KeyPressEventHandler(object sender, AxTalsaZa._DLeadEvents_KeyPressEvent e);

    public delegate void _DLeadEvents_KeyUpEventHandler(object sender, AxTalsaZa._DLeadEvents_KeyUpEvent e);

    public delegate void _DLeadEvents_MouseDownEventHandler(object sender, AxTalsaZa._DLeadEvents_MouseDownEvent e);

    public delegate void _DLeadEvents_MouseMoveEventHandler(object sender, AxTalsaZa._DLeadEvents_MouseMoveEvent e);

    public delegate void _DLeadEvents_MouseUpEventHandler(object sender, AxTalsaZa._DLeadEvents_MouseUpEvent e);

    /// <summary>
    /// The ready-state handler receives the int wrapper directly.
    /// </summary>
    public delegate void _DLeadEvents_ReadyStateChangeEventHandler(object sender, AxTalsaZa._DLeadEvents_ReadyStateChangeEvent e);

    public delegate void _DLeadEvents_ProgressStatusEventHandler(object sender, AxTalsaZa._DLeadEvents_ProgressStatusEvent e);

    public delegate void _DLeadEvents_AnnCreateEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnCreateEvent e);

    public delegate void _DLeadEvents_AnnDestroyEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnDestroyEvent e);

    public delegate void _DLeadEvents_AnnClickedEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnClickedEvent e);

    public delegate void _DLeadEvents_AnnDrawnEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnDrawnEvent e);

    public delegate void _DLeadEvents_AnnChangeEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnChangeEvent e);

    public delegate void _DLeadEvents_AnimateEventHandler(object sender, AxTalsaZa._DLeadEvents_AnimateEvent e);

    /// <summary>
    /// Handlers for selection get the untyped object and count and must convert aObjects
    /// themselves.
    /// </summary>
    public delegate void _DLeadEvents_AnnSelectEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnSelectEvent e);

    public delegate void _DLeadEvents_PaintNotificationEventHandler(object sender, AxTalsaZa._DLeadEvents_PaintNotificationEvent e);

    public delegate void _DLeadEvents_AnnLockedEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnLockedEvent e);

    public delegate void _DLeadEvents_AnnUnlockedEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnUnlockedEvent e);

    /// <summary>
    /// Handlers receive all seven hyperlink values through the one argument object.
    /// </summary>
    public delegate void _DLeadEvents_AnnHyperlinkEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnHyperlinkEvent e);

    public delegate void _DLeadEvents_AnnHyperlinkMenuEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnHyperlinkMenuEvent e);

    public delegate void _DLeadEvents_ZoomInDoneEventHandler(object sender, AxTalsaZa._DLeadEvents_ZoomInDoneEvent e);

    public delegate void _DLeadEvents_PanWinEventHandler(object sender, AxTalsaZa._DLeadEvents_PanWinEvent e);

    public delegate void _DLeadEvents_OLEDropFileEventHandler(object sender, AxTalsaZa._DLeadEvents_OLEDropFileEvent e);

    /// <summary>
    /// Matches the argument type passed by RaiseOnAnnEnumerateEvent.
    /// </summary>
    public delegate void _DLeadEvents_AnnEnumerateEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnEnumerateEvent e);

    #endregion
}
