#pragma warning disable 1591

namespace AxTalsaZa
{
    using System;
    using System.Drawing;
    using System.Windows.Forms;


    public partial class AxLEAD : AxHost
    {
        /// <summary>
        /// Returns nothing, so the caller learns of trouble only through an exception:
        /// InvalidActiveXStateException from the guard when ocx is null, or whatever the forwarded
        /// call itself throws. Being virtual, it and every other member here can be overridden by a
        /// subclass that wants to add behaviour around the forward.
        /// </summary>
        public virtual void dbMoveLast()
        {
            // The string literal in each guard equals the name of the method it sits in, and the
            // exception reports that name; renaming a method without updating its literal would
            // make the exception name the wrong member.
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("dbMoveLast", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            this.ocx.dbMoveLast();
        }

        /// <summary>
        /// Keeps no state of its own between calls, so repeated calls each go straight to
        /// ocx.dbMoveNext with nothing checked here beyond ocx being non-null.
        /// </summary>
        public virtual void dbMoveNext()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("dbMoveNext", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            this.ocx.dbMoveNext();
        }

        /// <summary>
        /// Same shape as dbMoveNext: guard, then a void forward with no check of any kind before
        /// the call.
        /// </summary>
        public virtual void dbMovePrev()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("dbMovePrev", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            this.ocx.dbMovePrev();
        }

        /// <summary>
        /// Does not touch ocx, so after dbClose the guard still passes and later db* calls are
        /// forwarded as before; whether the control accepts them is decided by the control.
        /// </summary>
        public virtual void dbClose()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("dbClose", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            this.ocx.dbClose();
        }

        /// <summary>
        /// hDC is an int passed through unmodified, and the int result comes straight from the
        /// control; this method neither interprets nor frees it.
        /// </summary>
        public virtual int GetPalette(int hDC)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            int resVal = this.ocx.GetPalette(hDC);
            return resVal;
        }

        /// <summary>
        /// The control's bool is returned as is; a false result is not turned into an exception
        /// here, so callers must test it themselves.
        /// </summary>
        public virtual bool dbRequery()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("dbRequery", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            bool resVal = this.ocx.dbRequery();
            return resVal;
        }

        /// <summary>
        /// All four arguments, including the three strings, reach ocx.dbOpen in the order received;
        /// no null or empty check is made on the strings here, so any handling of such values rests
        /// with the control and the interop layer.
        /// </summary>
        public virtual bool dbOpen(string pszConnect, string pszSQL, string pszField, int iOptions)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("dbOpen", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            bool resVal = this.ocx.dbOpen(pszConnect, pszSQL, pszField, iOptions);
            return resVal;
        }

        /// <summary>
        /// The three short arguments are forwarded in declared order iFormat, iBitsPerPixel,
        /// iQuality; because all share one type, swapping two of them at a call site still
        /// compiles, so the order must be checked by eye.
        /// </summary>
        public virtual short dbUpdate(short iFormat, short iBitsPerPixel, short iQuality)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("dbUpdate", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.dbUpdate(iFormat, iBitsPerPixel, iQuality);
            return resVal;
        }

        /// <summary>
        /// Takes no arguments and hands back the control's int without inspecting it.
        /// </summary>
        public virtual int PrintStart()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PrintStart", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            int resVal = this.ocx.PrintStart();
            return resVal;
        }

        /// <summary>
        /// Nothing in this class links this call to PrintStart; the hDC argument is whatever the
        /// caller supplies and is forwarded as received.
        /// </summary>
        public virtual void PrintEnd(int hDC)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PrintEnd", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            this.ocx.PrintEnd(hDC);
        }

        /// <summary>
        /// hWnd is a plain int, so a caller holding an IntPtr window handle must convert it, for
        /// example with IntPtr.ToInt32, which throws OverflowException in a 64-bit process when the
        /// value does not fit in 32 bits.
        /// </summary>
        public virtual short TwainRealize(int hWnd)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TwainRealize", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.TwainRealize(hWnd);
            return resVal;
        }

        /// <summary>
        /// Uses the same int hWnd convention as TwainRealize; the short result is returned without
        /// being checked.
        /// </summary>
        public virtual short TwainEnumSources(int hWnd)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TwainEnumSources", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.TwainEnumSources(hWnd);
            return resVal;
        }

        /// <summary>
        /// Void: iType and pszKey are handed over and nothing comes back, so IsSupportLocked is the
        /// method here that takes the same iType and returns a result afterwards.
        /// </summary>
        public virtual void UnlockSupport(short iType, string pszKey)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("UnlockSupport", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            this.ocx.UnlockSupport(iType, pszKey);
        }

        /// <summary>
        /// Returns the control's bool unchanged for the given iType; no cache is kept, so each call
        /// asks the control again.
        /// </summary>
        public virtual bool IsSupportLocked(short iType)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsSupportLocked", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            bool resVal = this.ocx.IsSupportLocked(iType);
            return resVal;
        }

        /// <summary>
        /// StartFeedLoad, FeedLoad and StopFeedLoad share no state in this class; each only
        /// forwards, so any order among them is enforced by the control, not here.
        /// </summary>
        public virtual short StartFeedLoad(short iBitsPerPixel, short iPage, short iPages)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("StartFeedLoad", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.StartFeedLoad(iBitsPerPixel, iPage, iPages);
            return resVal;
        }

        /// <summary>
        /// No arguments; the short result passes back untouched.
        /// </summary>
        public virtual short StopFeedLoad()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("StopFeedLoad", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.StopFeedLoad();
            return resVal;
        }

        /// <summary>
        /// phMem and piSize are ref, so ocx.SaveMemory receives the caller's own variables and any
        /// values it writes into them are visible to the caller after return, alongside the short
        /// result.
        /// </summary>
        public virtual short SaveMemory(ref int phMem, short iFormat, short iBitsPerPixel, short iQuality, ref int piSize)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveMemory", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.SaveMemory(ref phMem, iFormat, iBitsPerPixel, iQuality, ref piSize);
            return resVal;
        }

        /// <summary>
        /// In contrast to SaveMemory's ref pair, hMem and iSize are taken by value here, so nothing
        /// the control might write back can reach the caller through them.
        /// </summary>
        public virtual short LoadMemory(int hMem, short iBitsPerPixel, short iPage, int iSize)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LoadMemory", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.LoadMemory(hMem, iBitsPerPixel, iPage, iSize);
            return resVal;
        }

        /// <summary>
        /// iSize is again by value, so only the short result leaves this method; no information
        /// comes back through the parameters.
        /// </summary>
        public virtual short GetMemoryInfo(int hMem, short iPage, int iSize)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetMemoryInfo", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.GetMemoryInfo(hMem, iPage, iSize);
            return resVal;
        }

        /// <summary>
        /// vBuffer is typed object and passed on with no conversion in this wrapper, so the form
        /// the buffer takes is settled between the caller and the control; iSize is forwarded
        /// alongside it without comparison to the buffer.
        /// </summary>
        public virtual short FeedLoad(object vBuffer, int iSize)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FeedLoad", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.FeedLoad(vBuffer, iSize);
            return resVal;
        }

        /// <summary>
        /// Takes a handle as int and returns the control's bool; this class does not track which
        /// handles GetRgnHandle has produced, so nothing stops the same value being passed twice.
        /// </summary>
        public virtual bool DeleteRgnHandle(int hRgn)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeleteRgnHandle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            bool resVal = this.ocx.DeleteRgnHandle(hRgn);
            return resVal;
        }

        /// <summary>
        /// No arguments and no state here to reset; the call acts only through ocx.
        /// </summary>
        public virtual short FreeRgn()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FreeRgn", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.FreeRgn();
            return resVal;
        }

        /// <summary>
        /// The int result is passed back unchanged.
        /// </summary>
        public virtual int GetRgnArea()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetRgnArea", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            int resVal = this.ocx.GetRgnArea();
            return resVal;
        }

        /// <summary>
        /// Returns an int from the control; DeleteRgnHandle and SetRgnHandle take the same int
        /// type, and nothing here records who owns the value once returned.
        /// </summary>
        public virtual int GetRgnHandle()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetRgnHandle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            int resVal = this.ocx.GetRgnHandle();
            return resVal;
        }

        /// <summary>
        /// fx and fy are floats forwarded exactly, with no rounding or unit conversion in this
        /// wrapper.
        /// </summary>
        public virtual bool IsPtInRgn(float fx, float fy)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsPtInRgn", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            bool resVal = this.ocx.IsPtInRgn(fx, fy);
            return resVal;
        }

        /// <summary>
        /// fDx and fDy go through as floats; a zero pair is forwarded like any other value.
        /// </summary>
        public virtual short OffsetRgn(float fDx, float fDy)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OffsetRgn", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.OffsetRgn(fDx, fDy);
            return resVal;
        }

        /// <summary>
        /// crMatch is a uint passed without change, so a caller starting from System.Drawing.Color
        /// must produce the uint itself; ColorTranslator.ToWin32 returns int and would need an
        /// explicit cast.
        /// </summary>
        public virtual short SetRgnColor(uint crMatch, short iCombineMode)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetRgnColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.SetRgnColor(crMatch, iCombineMode);
            return resVal;
        }

        /// <summary>
        /// The four arguments hRgn, fDx, fDy, iCombineMode reach the control in this order without
        /// any check here.
        /// </summary>
        public virtual short SetRgnHandle(int hRgn, float fDx, float fDy, short iCombineMode)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetRgnHandle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.SetRgnHandle(hRgn, fDx, fDy, iCombineMode);
            return resVal;
        }

        /// <summary>
        /// The four coordinates are named left, top, width and height, not right and bottom, and
        /// are forwarded with iCombineMode last.
        /// </summary>
        public virtual short SetRgnEllipse(float fLeft, float fTop, float fWidth, float fHeight, short iCombineMode)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetRgnEllipse", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.SetRgnEllipse(fLeft, fTop, fWidth, fHeight, iCombineMode);
            return resVal;
        }

        /// <summary>
        /// Same parameter list and forwarding order as SetRgnEllipse, so the two differ here only
        /// in which control method receives the call.
        /// </summary>
        public virtual short SetRgnRect(float fLeft, float fTop, float fWidth, float fHeight, short iCombineMode)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetRgnRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.SetRgnRect(fLeft, fTop, fWidth, fHeight, iCombineMode);
            return resVal;
        }

        /// <summary>
        /// Seven arguments: the usual four coordinates, then fWidthEllipse and fHeightEllipse, then
        /// iCombineMode; all are passed in that order.
        /// </summary>
        public virtual short SetRgnRoundRect(float fLeft, float fTop, float fWidth, float fHeight, float fWidthEllipse, float fHeightEllipse, short iCombineMode)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetRgnRoundRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.SetRgnRoundRect(fLeft, fTop, fWidth, fHeight, fWidthEllipse, fHeightEllipse, iCombineMode);
            return resVal;
        }

        /// <summary>
        /// Same float pair convention as IsPtInRgn, with the bool result returned as is.
        /// </summary>
        public virtual bool IsPtInFloater(float fx, float fy)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsPtInFloater", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            bool resVal = this.ocx.IsPtInFloater(fx, fy);
            return resVal;
        }

        /// <summary>
        /// The int handle comes from the control; this class keeps no copy of it.
        /// </summary>
        public virtual int GetFloaterHandle()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetFloaterHandle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            int resVal = this.ocx.GetFloaterHandle();
            return resVal;
        }

        /// <summary>
        /// Shares its four-float signature with SetFloaterDstClipRect, so calling the wrong one
        /// compiles without warning.
        /// </summary>
        public virtual short SetFloaterDstRect(float fLeft, float fTop, float fWidth, float fHeight)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetFloaterDstRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.SetFloaterDstRect(fLeft, fTop, fWidth, fHeight);
            return resVal;
        }

        /// <summary>
        /// Same argument shape as SetFloaterDstRect; the short result is returned unchecked.
        /// </summary>
        public virtual short SetFloaterDstClipRect(float fLeft, float fTop, float fWidth, float fHeight)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetFloaterDstClipRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.SetFloaterDstClipRect(fLeft, fTop, fWidth, fHeight);
            return resVal;
        }

        /// <summary>
        /// Takes only iFillMode and iCombineMode; no coordinates pass through this method.
        /// </summary>
        public virtual short SetRgnPolygon(short iFillMode, short iCombineMode)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetRgnPolygon", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.SetRgnPolygon(iFillMode, iCombineMode);
            return resVal;
        }

        /// <summary>
        /// The rectangle and the bErase flag are forwarded together; bErase is a .NET bool handed
        /// to the interop call unchanged.
        /// </summary>
        public virtual short RepaintRect(float fLeft, float fTop, float fWidth, float fHeight, bool bErase)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RepaintRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.RepaintRect(fLeft, fTop, fWidth, fHeight, bErase);
            return resVal;
        }

        /// <summary>
        /// hObject and iTag are both int and forwarded in that order; swapping them compiles
        /// silently.
        /// </summary>
        public virtual short AnnSetTag(int hObject, int iTag)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnSetTag", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.AnnSetTag(hObject, iTag);
            return resVal;
        }

        /// <summary>
        /// The int return type matches AnnSetTag's iTag parameter, so a tag value fits this result
        /// without conversion.
        /// </summary>
        public virtual int AnnGetTag(int hObject)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnGetTag", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            int resVal = this.ocx.AnnGetTag(hObject);
            return resVal;
        }

        /// <summary>
        /// Returns the control's short for hObject without interpreting it.
        /// </summary>
        public virtual short AnnGetType(int hObject)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnGetType", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.AnnGetType(hObject);
            return resVal;
        }

        /// <summary>
        /// pszFile is passed as given; no path or existence check happens here.
        /// </summary>
        public virtual short AnnSave(string pszFile, short iFormat, bool fSelected)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnSave", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.AnnSave(pszFile, iFormat, fSelected);
            return resVal;
        }

        /// <summary>
        /// As with AnnSave, pszFile is not validated here; iPage is forwarded as a short.
        /// </summary>
        public virtual short AnnLoad(string pszFile, short iPage)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnLoad", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.AnnLoad(pszFile, iPage);
            return resVal;
        }

        /// <summary>
        /// Two bools follow iFormat, fSelected then fEmpty; positional order is the only thing
        /// distinguishing them.
        /// </summary>
        public virtual short AnnCopy(short iFormat, bool fSelected, bool fEmpty)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnCopy", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.AnnCopy(iFormat, fSelected, fEmpty);
            return resVal;
        }

        /// <summary>
        /// No arguments; the short result returns untouched.
        /// </summary>
        public virtual short AnnPaste()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnPaste", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.AnnPaste();
            return resVal;
        }

        /// <summary>
        /// fRedactOnly is forwarded as received; the wrapper adds no logic around it.
        /// </summary>
        public virtual short AnnRealize(bool fRedactOnly)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnRealize", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.AnnRealize(fRedactOnly);
            return resVal;
        }

        /// <summary>
        /// Argument order is bool, float, bool; the first bool and the float travel together as a
        /// pair in the forwarded call.
        /// </summary>
        public virtual short AnnFlip(bool bUseHorz, float fHorz, bool bSelected)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnFlip", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.AnnFlip(bUseHorz, fHorz, bSelected);
            return resVal;
        }

        /// <summary>
        /// Mirrors AnnFlip's parameter shape with bUseVert and fVert; the two methods differ here
        /// only in their target.
        /// </summary>
        public virtual short AnnReverse(bool bUseVert, float fVert, bool bSelected)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnReverse", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.AnnReverse(bUseVert, fVert, bSelected);
            return resVal;
        }

        /// <summary>
        /// Five arguments: a bool, three floats, then bSelected; fAngle is a float here, unlike the
        /// short angle taken by Hue.
        /// </summary>
        public virtual short AnnRotate(bool bUseCenter, float fCenterX, float fCenterY, float fAngle, bool bSelected)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnRotate", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.AnnRotate(bUseCenter, fCenterX, fCenterY, fAngle, bSelected);
            return resVal;
        }

        /// <summary>
        /// iItem and pszText go through unchanged; a null pszText is not intercepted here.
        /// </summary>
        public virtual short AnnSetAutoText(short iItem, string pszText)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnSetAutoText", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.AnnSetAutoText(iItem, pszText);
            return resVal;
        }

        /// <summary>
        /// The string from the control is returned as is with no null check, so callers must handle
        /// whatever value comes back.
        /// </summary>
        public virtual string AnnGetAutoText(short iItem)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnGetAutoText", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            string resVal = this.ocx.AnnGetAutoText(iItem);
            return resVal;
        }

        /// <summary>
        /// Four short arguments forwarded in declared order; as with dbUpdate, misordering them
        /// compiles without complaint.
        /// </summary>
        public virtual short ColorResList(short iBitsPerPixel, short iPalette, short iDither, short iColors)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ColorResList", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.ColorResList(iBitsPerPixel, iPalette, iDither, iColors);
            return resVal;
        }

        /// <summary>
        /// Returns the control's int count unchanged; nothing is cached between calls.
        /// </summary>
        public virtual int GetColorCount()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetColorCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            int resVal = this.ocx.GetColorCount();
            return resVal;
        }

        /// <summary>
        /// iIndex is short and hBitmap is int; both are forwarded as given.
        /// </summary>
        public virtual short InsertBitmapListItem(short iIndex, int hBitmap)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("InsertBitmapListItem", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.InsertBitmapListItem(iIndex, hBitmap);
            return resVal;
        }

        /// <summary>
        /// pszFile is passed through with no checks; the short result is returned.
        /// </summary>
        public virtual short EnumDimensions(string pszFile)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnumDimensions", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.EnumDimensions(pszFile);
            return resVal;
        }

        /// <summary>
        /// Void, like the db* moves: only an exception can signal a problem to the caller.
        /// </summary>
        public virtual void AboutBox()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AboutBox", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            this.ocx.AboutBox();
        }

        /// <summary>
        /// iDim is a short, so any value from -32768 to 32767 is accepted here and forwarded
        /// without clamping.
        /// </summary>
        public virtual short Average(short iDim)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Average", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Average(iDim);
            return resVal;
        }

        /// <summary>
        /// Takes iDim like Average; the two methods differ here only in which control method
        /// receives it.
        /// </summary>
        public virtual short Median(short iDim)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Median", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Median(iDim);
            return resVal;
        }

        /// <summary>
        /// iChange is forwarded unclamped: Contrast(500) reaches the control as 500, and any range
        /// limit is applied there if at all.
        /// </summary>
        public virtual short Contrast(short iChange)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Contrast", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Contrast(iChange);
            return resVal;
        }

        /// <summary>
        /// No arguments; the short result passes back unchanged.
        /// </summary>
        public virtual short Despeckle()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Despeckle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Despeckle();
            return resVal;
        }

        /// <summary>
        /// No arguments and no state of its own, so two consecutive calls each forward separately.
        /// </summary>
        public virtual short Flip()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Flip", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Flip();
            return resVal;
        }

        /// <summary>
        /// iBitsPerPixel is short and passed straight through.
        /// </summary>
        public virtual short Grayscale(short iBitsPerPixel)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Grayscale", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Grayscale(iBitsPerPixel);
            return resVal;
        }

        /// <summary>
        /// Takes no arguments; the short result is returned unchecked.
        /// </summary>
        public virtual short HistoEqualize()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HistoEqualize", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.HistoEqualize();
            return resVal;
        }

        /// <summary>
        /// iAngle here is short, unlike Rotate's int angle, so values above 32767 cannot be
        /// expressed through this method.
        /// </summary>
        public virtual short Hue(short iAngle)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Hue", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Hue(iAngle);
            return resVal;
        }

        /// <summary>
        /// Same iChange convention as Contrast: forwarded as is.
        /// </summary>
        public virtual short Intensity(short iChange)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Intensity", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Intensity(iChange);
            return resVal;
        }

        /// <summary>
        /// No arguments; acts only through ocx.
        /// </summary>
        public virtual short Invert()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Invert", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Invert();
            return resVal;
        }

        /// <summary>
        /// Uses the same int hWnd convention as TwainRealize.
        /// </summary>
        public virtual short TwainAcquire(int hWnd)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TwainAcquire", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.TwainAcquire(hWnd);
            return resVal;
        }

        /// <summary>
        /// Same int hWnd convention as TwainAcquire; only the target method differs.
        /// </summary>
        public virtual short TwainSelect(int hWnd)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TwainSelect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.TwainSelect(hWnd);
            return resVal;
        }

        /// <summary>
        /// iChange is forwarded unclamped, as in Contrast and Intensity.
        /// </summary>
        public virtual short Sharpen(short iChange)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Sharpen", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Sharpen(iChange);
            return resVal;
        }

        /// <summary>
        /// Same iChange convention; the short result is returned untouched.
        /// </summary>
        public virtual short Saturation(short iChange)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Saturation", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Saturation(iChange);
            return resVal;
        }

        /// <summary>
        /// No arguments; result passed back unchanged.
        /// </summary>
        public virtual short Reverse()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Reverse", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Reverse();
            return resVal;
        }

        /// <summary>
        /// Returns the control's short; nothing here triggers a .NET Invalidate or Refresh on the
        /// host.
        /// </summary>
        public virtual short ForceRepaint()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ForceRepaint", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.ForceRepaint();
            return resVal;
        }

        /// <summary>
        /// Takes iDim like Average and Median, forwarded without clamping.
        /// </summary>
        public virtual short Mosaic(short iDim)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Mosaic", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Mosaic(iDim);
            return resVal;
        }

        /// <summary>
        /// iType is a short forwarded as received.
        /// </summary>
        public virtual short SpatialFilter(short iType)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SpatialFilter", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.SpatialFilter(iType);
            return resVal;
        }

        /// <summary>
        /// Same single short iType shape as SpatialFilter.
        /// </summary>
        public virtual short BinaryFilter(short iType)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("BinaryFilter", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.BinaryFilter(iType);
            return resVal;
        }

        /// <summary>
        /// Five arguments forwarded in order pszName, iFormat, iBitsPerPixel, iQuality, iModify;
        /// the last four are all short, so their order matters.
        /// </summary>
        public virtual short Save(string pszName, short iFormat, short iBitsPerPixel, short iQuality, short iModify)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Save", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Save(pszName, iFormat, iBitsPerPixel, iQuality, iModify);
            return resVal;
        }

        /// <summary>
        /// iLevels is forwarded as a short with no range check here.
        /// </summary>
        public virtual short Posterize(short iLevels)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Posterize", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Posterize(iLevels);
            return resVal;
        }

        /// <summary>
        /// Turns the control's StdType.IPictureDisp into a System.Drawing.Image via
        /// AxHost.GetPictureFromIPicture before returning it.
        /// </summary>
        public virtual System.Drawing.Image GetPicture()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetPicture", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            StdType.IPictureDisp pPicture = this.ocx.GetPicture();
            System.Drawing.Image retVal = ((System.Drawing.Image)(AxHost.GetPictureFromIPicture((object)pPicture)));
            return retVal;
        }
        /// <summary>
        /// The Image is converted by AxHost.GetIPictureFromPicture only after the guard, so no
        /// conversion happens when ocx is null; the converted object is cast to
        /// StdType.IPictureDisp before being handed to the control.
        /// </summary>
        public virtual short SetPicture(System.Drawing.Image pPicture)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetPicture", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            StdType.IPictureDisp pPicture_cast = ((StdType.IPictureDisp)(AxHost.GetIPictureFromPicture(pPicture)));
            short resVal = this.ocx.SetPicture(pPicture_cast);
            return resVal;
        }

        /// <summary>
        /// iAngle is int here, unlike the short angles of Hue and Shear, so a value such as 40000
        /// is accepted and forwarded; crFill is a uint, as in Fill and SetRgnColor.
        /// </summary>
        public virtual short Rotate(int iAngle, bool bResize, uint crFill)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Rotate", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Rotate(iAngle, bResize, crFill);
            return resVal;
        }

        /// <summary>
        /// iDirection and iDepth are both short and forwarded in that order.
        /// </summary>
        public virtual short Emboss(short iDirection, short iDepth)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Emboss", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Emboss(iDirection, iDepth);
            return resVal;
        }

        /// <summary>
        /// iRange and iChannel are forwarded unchanged; both are short, so swapping them compiles.
        /// </summary>
        public virtual short AddNoise(short iRange, short iChannel)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddNoise", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.AddNoise(iRange, iChannel);
            return resVal;
        }

        /// <summary>
        /// iLow and iHigh are forwarded in that order; nothing here checks that iLow does not
        /// exceed iHigh.
        /// </summary>
        public virtual short IntensityDetect(short iLow, short iHigh)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IntensityDetect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.IntensityDetect(iLow, iHigh);
            return resVal;
        }

        /// <summary>
        /// crFill is a uint passed without change, the same color type used by SetRgnColor, Rotate
        /// and Shear.
        /// </summary>
        public virtual short Fill(uint crFill)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Fill", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Fill(crFill);
            return resVal;
        }

        /// <summary>
        /// No arguments; result returned unchanged.
        /// </summary>
        public virtual short StretchIntensity()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("StretchIntensity", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.StretchIntensity();
            return resVal;
        }

        /// <summary>
        /// No arguments; the short result is not checked here.
        /// </summary>
        public virtual short Deskew()
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Deskew", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Deskew();
            return resVal;
        }

        /// <summary>
        /// iGamma is a short, so a fractional value cannot be passed directly; how the integer is
        /// read is decided by the control.
        /// </summary>
        public virtual short GammaCorrect(short iGamma)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GammaCorrect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.GammaCorrect(iGamma);
            return resVal;
        }

        /// <summary>
        /// iAngle is short here while Rotate's is int; bHorizontal and crFill are forwarded exactly
        /// as received.
        /// </summary>
        public virtual short Shear(short iAngle, bool bHorizontal, uint crFill)
        {
            if (this.ocx == null) { throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Shear", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke); }
            short resVal = this.ocx.Shear(iAngle, bHorizontal, crFill);
            return resVal;
        }
    }
}
