/*
 * Exposes indexed properties and methods of a hosted ActiveX control as virtual members of the
 * AxLEAD AxHost wrapper. Each member first checks the control's interface reference ocx and throws
 * AxHost.InvalidActiveXStateException naming itself when ocx is null. Otherwise it forwards its
 * arguments unchanged to the same-named member on ocx. Results pass straight back, except that
 * color getters turn the returned OLE color into a System.Drawing.Color through
 * AxHost.GetColorFromOleColor, and some numeric getters are cast to float. These members keep no
 * state of their own, so every result depends on whatever earlier calls did to the control, and
 * each can throw until ocx has been attached.
 */
namespace AxTalsaZa {
    using System.Drawing;
    using System.Windows.Forms;
    using System.Windows.Forms.Design;

    public partial class AxLEAD : AxHost {
        /// <summary>
        /// Writes one palette entry as a raw uint with no conversion, so a caller holding a Color
        /// must first turn it into an OLE color. For example, ColorTranslator.ToOle(Color.Red) cast
        /// to uint gives 0x000000FF, because the bytes read 0x00BBGGRR. iIndex is not range-checked
        /// here; any bounds handling happens inside the control.
        /// </summary>
        public virtual void set_AnimationPalette(short iIndex, uint param0) {
            // This is the guard every member in this file repeats. When ocx is null the call fails
            // before reaching the control. The exception carries the member's name and
            // ActiveXInvokeKind.MethodInvoke, even for get_ and set_ accessors like this one.
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_AnimationPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_AnimationPalette(iIndex, param0);
        }
        /// <summary>
        /// Reads the control's value for iIndex and returns it as float. Nothing is cached, so each
        /// call goes back to the control and reflects its current state.
        /// </summary>
        public virtual float get_DimensionWidth(short iIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_DimensionWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            float retVal = ((float)(this.ocx.get_DimensionWidth(iIndex)));
            return retVal;
        }
        /// <summary>
        /// Follows the same path as get_DimensionWidth: null guard, indexed read on ocx, float
        /// cast.
        /// </summary>
        public virtual float get_DimensionHeight(short iIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_DimensionHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            float retVal = ((float)(this.ocx.get_DimensionHeight(iIndex)));
            return retVal;
        }
        /// <summary>
        /// Returns whatever object the control hands back, with no unboxing or type check. Callers
        /// must test or cast its runtime type themselves.
        /// </summary>
        public virtual object get_Comment(short iIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_Comment", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.get_Comment(iIndex);
            return retVal;
        }
        /// <summary>
        /// Passes param0 through as object, so any type the caller supplies reaches the control
        /// unchecked. Accepting or rejecting it is left entirely to the control.
        /// </summary>
        public virtual void set_Comment(short iIndex, object param0) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_Comment", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_Comment(iIndex, param0);
        }
        /// <summary>
        /// Takes floating-point coordinates and converts the control's result into a Color. An OLE
        /// color keeps red in the low byte, so 0x0000FF00 becomes a Color with R=0, G=255, B=0.
        /// </summary>
        public virtual System.Drawing.Color get_Pixel(float x, float y) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_Pixel", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The intermediate uint matches the parameter type of AxHost.GetColorFromOleColor,
            // which performs the conversion on the next line.
            uint retVal_cast = ((uint)(this.ocx.get_Pixel(x, y)));
            System.Drawing.Color retVal = AxHost.GetColorFromOleColor(retVal_cast);
            return retVal;
        }
        /// <summary>
        /// Unlike get_Pixel, this writes a raw uint rather than a Color. A read-modify-write round
        /// trip therefore needs the Color converted back to OLE form before calling this.
        /// </summary>
        public virtual void set_Pixel(float x, float y, uint param0) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_Pixel", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_Pixel(x, y, param0);
        }
        /// <summary>
        /// Indexed by int rather than short, unlike the palette accessors, so indices above 32767
        /// can be passed. The entry comes back as a Color through the same OLE conversion as
        /// get_Pixel.
        /// </summary>
        public virtual System.Drawing.Color get_LevelLUT(int iIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_LevelLUT", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint retVal_cast = ((uint)(this.ocx.get_LevelLUT(iIndex)));
            System.Drawing.Color retVal = AxHost.GetColorFromOleColor(retVal_cast);
            return retVal;
        }
        /// <summary>
        /// Writes a raw uint entry. Because the matching getter returns a Color, values read there
        /// must be converted to OLE form before being written back here.
        /// </summary>
        public virtual void set_LevelLUT(int iIndex, uint param0) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_LevelLUT", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_LevelLUT(iIndex, param0);
        }
        /// <summary>
        /// Forwards the handle and flags and returns the control's short result unchanged. This
        /// wrapper assigns no meaning to the returned value.
        /// </summary>
        public virtual short AnnEnumerate(int hObject, short iFlags) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnEnumerate", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.AnnEnumerate(hObject, iFlags);
            return retVal;
        }
        /// <summary>
        /// The four SaveResolution accessors each take a short index. Getter and setter share the
        /// float type, so a value read here can be written back with set_SaveResolutionWidth
        /// without conversion.
        /// </summary>
        public virtual float get_SaveResolutionWidth(short iIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_SaveResolutionWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            float retVal = ((float)(this.ocx.get_SaveResolutionWidth(iIndex)));
            return retVal;
        }
        /// <summary>
        /// No validation of iIndex or param0 happens before the control receives them.
        /// </summary>
        public virtual void set_SaveResolutionWidth(short iIndex, float param0) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_SaveResolutionWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_SaveResolutionWidth(iIndex, param0);
        }
        public virtual float get_SaveResolutionHeight(short iIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_SaveResolutionHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            float retVal = ((float)(this.ocx.get_SaveResolutionHeight(iIndex)));
            return retVal;
        }
        public virtual void set_SaveResolutionHeight(short iIndex, float param0) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_SaveResolutionHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_SaveResolutionHeight(iIndex, param0);
        }
        /// <summary>
        /// Sends a format code together with a width and height, and returns the control's short
        /// result without interpreting it.
        /// </summary>
        public virtual short SetDimension(short iFormat, float fWidth, float fHeight) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDimension", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.SetDimension(iFormat, fWidth, fHeight);
            return retVal;
        }
        /// <summary>
        /// Takes only the format code and yields the control's short result unchanged.
        /// </summary>
        public virtual short GetDimension(short iFormat) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDimension", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.GetDimension(iFormat);
            return retVal;
        }
        /// <summary>
        /// pServer is an int handed to the control untouched, with no marshaling. What the int
        /// refers to, and keeping it valid for the duration of the call, is up to the caller.
        /// SetServerBitmap below follows the same pattern.
        /// </summary>
        public virtual short GetServerBitmap(int pServer) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetServerBitmap", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.GetServerBitmap(pServer);
            return retVal;
        }
        public virtual short SetServerBitmap(int pServer) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetServerBitmap", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.SetServerBitmap(pServer);
            return retVal;
        }
        /// <summary>
        /// Forwards a start index and a count with no clamping. With iIndex 2 and iCount 3, the
        /// control receives exactly (2, 3).
        /// </summary>
        public virtual short DeleteBitmapListItems(short iIndex, short iCount) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeleteBitmapListItems", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.DeleteBitmapListItems(iIndex, iCount);
            return retVal;
        }
        /// <summary>
        /// hMem and iSize reach the control as plain ints. The wrapper neither reads the memory nor
        /// checks that iSize matches it.
        /// </summary>
        public virtual short AnnLoadMemory(int hMem, int iSize) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnLoadMemory", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.AnnLoadMemory(hMem, iSize);
            return retVal;
        }
        /// <summary>
        /// phMem and piSize are passed by ref. The control sees the caller's starting values, and
        /// whatever it writes into them replaces the caller's variables once the call returns. The
        /// short result is passed back unchanged.
        /// </summary>
        public virtual short AnnSaveMemory(ref int phMem, short iFormat, bool bSelected, ref int piSize) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnSaveMemory", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.AnnSaveMemory(ref phMem, iFormat, bSelected, ref piSize);
            return retVal;
        }
        /// <summary>
        /// DrawEllipse, DrawRectangle and ZoomToRect describe a rectangle as left, top, width and
        /// height, while DrawLine takes two end points. For a box from (10,20) to (110,70), pass
        /// 10, 20, 100, 50 here, but 10, 20, 110, 70 to DrawLine.
        /// </summary>
        public virtual short DrawEllipse(float fLeft, float fTop, float fWidth, float fHeight) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DrawEllipse", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.DrawEllipse(fLeft, fTop, fWidth, fHeight);
            return retVal;
        }
        /// <summary>
        /// Uses the same left, top, width, height form as DrawEllipse.
        /// </summary>
        public virtual short DrawRectangle(float fLeft, float fTop, float fWidth, float fHeight) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DrawRectangle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.DrawRectangle(fLeft, fTop, fWidth, fHeight);
            return retVal;
        }
        /// <summary>
        /// Coordinates are the two end points (fX1,fY1) and (fX2,fY2), not an origin and a size.
        /// </summary>
        public virtual short DrawLine(float fX1, float fY1, float fX2, float fY2) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DrawLine", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.DrawLine(fX1, fY1, fX2, fY2);
            return retVal;
        }
        /// <summary>
        /// pszText is a managed string that COM interop marshals for the call. The position and
        /// text go to the control unchanged.
        /// </summary>
        public virtual short DrawTextOut(float fx, float fy, string pszText) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DrawTextOut", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.DrawTextOut(fx, fy, pszText);
            return retVal;
        }
        /// <summary>
        /// Measures text through the control and returns the result as float. DrawTextHeight below
        /// follows the same path, so both dimensions can be read before drawing with DrawTextOut.
        /// </summary>
        public virtual float DrawTextWidth(string pszText) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DrawTextWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            float retVal = ((float)(this.ocx.DrawTextWidth(pszText)));
            return retVal;
        }
        public virtual float DrawTextHeight(string pszText) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DrawTextHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            float retVal = ((float)(this.ocx.DrawTextHeight(pszText)));
            return retVal;
        }
        /// <summary>
        /// Takes a left, top, width, height rectangle like DrawRectangle and returns the control's
        /// short result.
        /// </summary>
        public virtual short ZoomToRect(float fLeft, float fTop, float fWidth, float fHeight) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ZoomToRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.ZoomToRect(fLeft, fTop, fWidth, fHeight);
            return retVal;
        }
        /// <summary>
        /// The threshold is forwarded unchanged, and no range check is made on the short here.
        /// AutoTrim below behaves the same way.
        /// </summary>
        public virtual short Solarize(short iThreshold) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Solarize", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.Solarize(iThreshold);
            return retVal;
        }
        public virtual short AutoTrim(short iThreshold) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AutoTrim", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.AutoTrim(iThreshold);
            return retVal;
        }
        /// <summary>
        /// iDim goes straight to the control, which applies any limits on it. MaxFilter and Oilify
        /// below follow the same pattern.
        /// </summary>
        public virtual short MinFilter(short iDim) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MinFilter", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.MinFilter(iDim);
            return retVal;
        }
        public virtual short MaxFilter(short iDim) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MaxFilter", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.MaxFilter(iDim);
            return retVal;
        }
        public virtual short Oilify(short iDim) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Oilify", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.Oilify(iDim);
            return retVal;
        }
        /// <summary>
        /// Takes a file path, a page and an index rather than acting on the control's current
        /// state. Like get_Comment, it returns an untyped object.
        /// </summary>
        public virtual object ReadComment(string pszFile, short iPage, short iIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ReadComment", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.ReadComment(pszFile, iPage, iIndex);
            return retVal;
        }
        /// <summary>
        /// Returns the count as int. By contrast, AnnGetPointX and AnnGetPointY return object, so
        /// their point data arrive untyped and callers must inspect the runtime type before using
        /// it.
        /// </summary>
        public virtual int AnnGetPointCount(int hObject) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnGetPointCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.AnnGetPointCount(hObject);
            return retVal;
        }
        public virtual object AnnGetPointX(int hObject) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnGetPointX", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.AnnGetPointX(hObject);
            return retVal;
        }
        public virtual object AnnGetPointY(int hObject) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnGetPointY", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.AnnGetPointY(hObject);
            return retVal;
        }
        /// <summary>
        /// The selection count comes back as short, while AnnGetSelectList below returns an untyped
        /// object for the caller to inspect.
        /// </summary>
        public virtual short AnnGetSelectCount() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnGetSelectCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.AnnGetSelectCount();
            return retVal;
        }
        public virtual object AnnGetSelectList() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnGetSelectList", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.AnnGetSelectList();
            return retVal;
        }
        /// <summary>
        /// The angle is forwarded as a short, so fractional angles cannot be expressed through this
        /// member.
        /// </summary>
        public virtual short FastRotate(short iAngle) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FastRotate", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.FastRotate(iAngle);
            return retVal;
        }
        /// <summary>
        /// Forwards the two offsets and the bSelected flag unchanged, and returns the control's
        /// short result.
        /// </summary>
        public virtual short AnnMove(float dxOffset, float dyOffset, bool bSelected) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnMove", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.AnnMove(dxOffset, dyOffset, bSelected);
            return retVal;
        }
        /// <summary>
        /// Both the shape code and backgroundImage are passed as ints, with no conversion.
        /// </summary>
        public virtual short DrawShape(short uShape, int backgroundImage) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DrawShape", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.DrawShape(uShape, backgroundImage);
            return retVal;
        }
        public virtual short DrawText(string szText, int foregroundImage) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DrawText", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.DrawText(szText, foregroundImage);
            return retVal;
        }
        /// <summary>
        /// Takes no arguments, so it acts only on state already set in the control. GetMinMaxVal
        /// and GetMinMaxBits below do the same.
        /// </summary>
        public virtual short WindowLevel() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("WindowLevel", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.WindowLevel();
            return retVal;
        }
        public virtual short GetMinMaxVal() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetMinMaxVal", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.GetMinMaxVal();
            return retVal;
        }
        public virtual short GetMinMaxBits() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetMinMaxBits", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.GetMinMaxBits();
            return retVal;
        }
        /// <summary>
        /// pszKey is forwarded as given. The wrapper stores no key, so AnnUnlock needs the caller
        /// to supply it again.
        /// </summary>
        public virtual short AnnLock(int hObject, string pszKey, bool fSelected) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnLock", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.AnnLock(hObject, pszKey, fSelected);
            return retVal;
        }
        public virtual short AnnUnlock(int hObject, string pszKey) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnUnlock", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.AnnUnlock(hObject, pszKey);
            return retVal;
        }
        /// <summary>
        /// Returns the control's bool directly, with no conversion.
        /// </summary>
        public virtual bool AnnGetLocked(int hObject) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnGetLocked", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.AnnGetLocked(hObject);
            return retVal;
        }
        public virtual short AnnUnrealize(int hObject, bool fSelected) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnUnrealize", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.AnnUnrealize(hObject, fSelected);
            return retVal;
        }
        /// <summary>
        /// Both flags are forwarded unchanged, and the short result is returned as is.
        /// </summary>
        public virtual short AnnSaveTag(bool fWangMode, bool fSelected) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnSaveTag", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.AnnSaveTag(fWangMode, fSelected);
            return retVal;
        }
        /// <summary>
        /// Sets a string target on the annotation. AnnSetHyperlinkMsg below instead passes five int
        /// parameters in order, and AnnGetHyperlinkParam reads values back one per call by
        /// iParamIndex.
        /// </summary>
        public virtual short AnnSetHyperlinkString(int hObject, short uType, string pszHyperlink) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnSetHyperlinkString", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.AnnSetHyperlinkString(hObject, uType, pszHyperlink);
            return retVal;
        }
        public virtual short AnnSetHyperlinkMsg(int hObject, short uType, int lParam1, int lParam2, int lParam3, int lParam4, int lParam5) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnSetHyperlinkMsg", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.AnnSetHyperlinkMsg(hObject, uType, lParam1, lParam2, lParam3, lParam4, lParam5);
            return retVal;
        }
        public virtual short AnnGetHyperlinkType(int hObject) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnGetHyperlinkType", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.AnnGetHyperlinkType(hObject);
            return retVal;
        }
        /// <summary>
        /// Returns the control's string without a copy or a null check.
        /// </summary>
        public virtual string AnnGetHyperlinkString(int hObject) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnGetHyperlinkString", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.AnnGetHyperlinkString(hObject);
            return retVal;
        }
        public virtual int AnnGetHyperlinkParam(int hObject, short iParamIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnGetHyperlinkParam", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.AnnGetHyperlinkParam(hObject, iParamIndex);
            return retVal;
        }
        /// <summary>
        /// The filter list travels as one string together with two short counts, and none of them
        /// is parsed here.
        /// </summary>
        public virtual short PreLoadFilters(short iFixedFilters, short iCachedFilters, string pszFilters) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PreLoadFilters", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.PreLoadFilters(iFixedFilters, iCachedFilters, pszFilters);
            return retVal;
        }
        public virtual short IgnoreFilters(string pszFilters) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IgnoreFilters", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.IgnoreFilters(pszFilters);
            return retVal;
        }
        /// <summary>
        /// Takes no arguments; the zoom step it applies is decided by the control.
        /// </summary>
        public virtual short ZoomIn() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ZoomIn", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.ZoomIn();
            return retVal;
        }
        /// <summary>
        /// The window handle is passed as int, forwarded as is.
        /// </summary>
        public virtual short TwainCloseSession(int hWnd) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TwainCloseSession", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.TwainCloseSession(hWnd);
            return retVal;
        }
        public virtual short ShowPanWin(bool bShow) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowPanWin", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.ShowPanWin(bShow);
            return retVal;
        }
        /// <summary>
        /// The file name and page number are forwarded unchanged, and no file access happens in
        /// this wrapper.
        /// </summary>
        public virtual short DeletePage(string pszName, short iPage) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeletePage", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.DeletePage(pszName, iPage);
            return retVal;
        }
        /// <summary>
        /// Forwards a directory string, a flags value and a cell size to the control, and returns
        /// the control's short result.
        /// </summary>
        public virtual short Picturize(string pszDirectory, short iFlags, float fCellWidth, float fCellHeight) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Picturize", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.Picturize(pszDirectory, iFlags, fCellWidth, fCellHeight);
            return retVal;
        }
        /// <summary>
        /// Uses the same OLE-to-Color conversion as get_Pixel, while set_BitmapPalette below takes
        /// a raw uint.
        /// </summary>
        public virtual System.Drawing.Color get_BitmapPalette(short iIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_BitmapPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint retVal_cast = ((uint)(this.ocx.get_BitmapPalette(iIndex)));
            System.Drawing.Color retVal = AxHost.GetColorFromOleColor(retVal_cast);
            return retVal;
        }
        public virtual void set_BitmapPalette(short iIndex, uint param0) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_BitmapPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_BitmapPalette(iIndex, param0);
        }
        /// <summary>
        /// Getter and setter both use short, so values round-trip without conversion, unlike the
        /// color palettes.
        /// </summary>
        public virtual short get_RemapTable(short iIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_RemapTable", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.get_RemapTable(iIndex);
            return retVal;
        }
        public virtual void set_RemapTable(short iIndex, short param0) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_RemapTable", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_RemapTable(iIndex, param0);
        }
        /// <summary>
        /// The entry is an int in both directions, indexed by short.
        /// </summary>
        public virtual int get_HistogramTable(short iIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_HistogramTable", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.get_HistogramTable(iIndex);
            return retVal;
        }
        public virtual void set_HistogramTable(short iIndex, int param0) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_HistogramTable", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_HistogramTable(iIndex, param0);
        }
        /// <summary>
        /// Returns a Color, while set_UserPalette below expects an OLE color uint, so values need
        /// conversion between the two.
        /// </summary>
        public virtual System.Drawing.Color get_UserPalette(short iIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_UserPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint retVal_cast = ((uint)(this.ocx.get_UserPalette(iIndex)));
            System.Drawing.Color retVal = AxHost.GetColorFromOleColor(retVal_cast);
            return retVal;
        }
        public virtual void set_UserPalette(short iIndex, uint param0) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_UserPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_UserPalette(iIndex, param0);
        }
        /// <summary>
        /// The getter and setter share int values under a short index.
        /// </summary>
        public virtual int get_ColorPlanes(short iIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_ColorPlanes", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.get_ColorPlanes(iIndex);
            return retVal;
        }
        public virtual void set_ColorPlanes(short iIndex, int param0) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_ColorPlanes", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_ColorPlanes(iIndex, param0);
        }
        /// <summary>
        /// Returns the control's bool for iIndex directly.
        /// </summary>
        public virtual bool get_InfoPCDRes(short iIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_InfoPCDRes", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.get_InfoPCDRes(iIndex);
            return retVal;
        }
        /// <summary>
        /// Returns one string per index straight from the control, with no caching.
        /// </summary>
        public virtual string get_TwainSourceList(short iIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_TwainSourceList", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.get_TwainSourceList(iIndex);
            return retVal;
        }
        /// <summary>
        /// Getter and setter share float, so a coordinate read here can be written back unchanged.
        /// </summary>
        public virtual float get_PolygonX(short iIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_PolygonX", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            float retVal = ((float)(this.ocx.get_PolygonX(iIndex)));
            return retVal;
        }
        public virtual void set_PolygonX(short iIndex, float param0) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_PolygonX", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_PolygonX(iIndex, param0);
        }
        /// <summary>
        /// The name string goes to the control as given, and the control's short result is
        /// returned.
        /// </summary>
        public virtual short LoadStamp(string pszName) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LoadStamp", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.LoadStamp(pszName);
            return retVal;
        }
        /// <summary>
        /// Returns nothing, so unlike the Draw members there is no status code to check.
        /// </summary>
        public virtual void SetRubberBandRect(float fLeft, float fTop, float fWidth, float fHeight) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetRubberBandRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetRubberBandRect(fLeft, fTop, fWidth, fHeight);
        }
        /// <summary>
        /// Returns the control's value as a plain int. This wrapper tracks nothing between this
        /// call and ReleaseClientDC, so any pairing of the two is left to the caller.
        /// </summary>
        public virtual int GetClientDC() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetClientDC", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetClientDC();
            return retVal;
        }
        public virtual short ReleaseClientDC() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ReleaseClientDC", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.ReleaseClientDC();
            return retVal;
        }
        /// <summary>
        /// The db members take no result and return nothing, acting on the control's current record
        /// state.
        /// </summary>
        public virtual void dbAddNew() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("dbAddNew", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.dbAddNew();
        }
        public virtual void dbDelete() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("dbDelete", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.dbDelete();
        }
        public virtual void dbEdit() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("dbEdit", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.dbEdit();
        }
        /// <summary>
        /// lRows is a signed int, such as -1 or 3, forwarded unchanged.
        /// </summary>
        public virtual void dbMove(int lRows) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("dbMove", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.dbMove(lRows);
        }
        /// <summary>
        /// Has the same void, argument-free shape as dbAddNew.
        /// </summary>
        public virtual void dbMoveFirst() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("dbMoveFirst", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.dbMoveFirst();
        }
    }
}
