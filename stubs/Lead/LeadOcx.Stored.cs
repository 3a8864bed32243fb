// Stand-in for the LEAD imaging ActiveX control (not the vendor's code), second part: the members the
// callers only set and read back, and the methods no caller uses or that System.Drawing cannot do
// simply (annotations, TWAIN pages, palettes, filters, database binding ...): plain no-ops returning 0.
namespace LeadStandIn
{
    public partial class LeadOcx
    {
        /// <summary>
        /// Each indexed set_ method in this stub drops its value and its get_ partner returns 0,
        /// false or null for any index, so a value written through set_BitmapPalette, set_PolygonX
        /// or set_Comment cannot be read back.
        /// </summary>
        public int AnimationBitmap { get; set; }
        public short Appearance { get; set; }
        public bool AutoRepaint { get; set; } = true;
        public bool AutoSetRects { get; set; } = true;
        public bool AutoSize { get; set; }
        public bool BackErase { get; set; } = true;
        public float BackgroundImageHeight { get; set; }
        public float BackgroundImageLeft { get; set; }
        public float BackgroundImageTop { get; set; }
        public float BackgroundImageWidth { get; set; }
        public short BitonalScaling { get; set; }
        public short BorderStyle { get; set; }
        public short EffectDelay { get; set; }
        public short EffectGrain { get; set; }
        public bool EnableMethodErrors { get; set; } = true;
        public bool EnableProgressEvent { get; set; }
        public bool EnableTwainEvent { get; set; }
        public bool Enabled { get; set; } = true;
        public short InfoBits { get; set; }
        public string InfoCompress { get; set; }
        public short InfoFormat { get; set; }
        public float InfoHeight { get; set; }
        public short InfoPage { get; set; }
        public int InfoSizeDisk { get; set; }
        public int InfoSizeMem { get; set; }
        public short InfoTotalPages { get; set; }
        public float InfoWidth { get; set; }
        public int InfoXRes { get; set; }
        public int InfoYRes { get; set; }
        public StdType.IPictureDisp MouseIcon { get; set; }
        public bool OLEDropAutoLoad { get; set; }
        public short PCDRes { get; set; }
        public short PaintDither { get; set; }
        public short PaintEffect { get; set; }
        public short PaintMaxPasses { get; set; }
        public short PaintPalette { get; set; } = 0;
        public short PaintPass { get; set; }
        public bool PaintRgnOnly { get; set; }
        public bool PaintWhileLoad { get; set; }
        public short PanWinBitonalScaling { get; set; }
        public StdType.IPictureDisp PanWinCursor { get; set; }
        public StdType.IPictureDisp PanWinIcon { get; set; }
        public short PanWinPaintDither { get; set; }
        public short PanWinPaintPalette { get; set; }
        public short PanWinPointer { get; set; }
        public uint PanWinRectColor { get; set; }
        public bool PanWinSysMenu { get; set; }
        public string PanWinTitle { get; set; }
        public uint PatternBackColor { get; set; }
        public int ReadyState { get; set; } = 4;
        public bool RefBitmap { get; set; }
        public float RubberBandHeight { get; set; }
        public float RubberBandLeft { get; set; }
        public float RubberBandTop { get; set; }
        public bool RubberBandVisible { get; set; }
        public float RubberBandWidth { get; set; }
        public short SavePage { get; set; }
        public short SaveResolutionCount { get; set; }
        private float scaleHeight; public float ScaleHeight { get { return ScaleMode == 3 ? host.ClientSize.Height : scaleHeight; } set { scaleHeight = value; } }
        public float ScaleLeft { get; set; }
        public short ScaleMode { get; set; } = 3;
        public float ScaleTop { get; set; }
        private float scaleWidth; public float ScaleWidth { get { return ScaleMode == 3 ? host.ClientSize.Width : scaleWidth; } set { scaleWidth = value; } }
        public uint ShadowColor { get; set; }
        public float ShadowXDepth { get; set; }
        public float ShadowYDepth { get; set; }
        public short ShapeBackgroundStyle { get; set; }
        public uint ShapeBorderColor { get; set; }
        public float ShapeBorderThickness { get; set; }
        public float ShapeHeight { get; set; }
        public uint ShapeInnerBandHiliteColor { get; set; }
        public uint ShapeInnerBandShadowColor { get; set; }
        public short ShapeInnerBandStyle { get; set; }
        public float ShapeInnerBandThickness { get; set; }
        public float ShapeLeft { get; set; }
        public uint ShapeOuterBandHiliteColor { get; set; }
        public uint ShapeOuterBandShadowColor { get; set; }
        public short ShapeOuterBandStyle { get; set; }
        public float ShapeOuterBandThickness { get; set; }
        public float ShapeTop { get; set; }
        public float ShapeWidth { get; set; }
        public uint TextHiliteColor { get; set; }
        public float TextLeft { get; set; }
        public float TextTop { get; set; }
        public float TextWidth { get; set; }
        public uint TransparentColor { get; set; }
        public bool UseTransparentColor { get; set; }
        public string VersionDate { get; set; }
        public short VersionLevel { get; set; }
        public short VersionMajor { get; set; }
        public short VersionMinor { get; set; }
        public string VersionProduct { get; set; }
        public string VersionTime { get; set; }
        public int WMFResolution { get; set; }
        public uint WandColor { get; set; }
        public short WandSize { get; set; }
        public bool WindowLevelBitmap { get; set; }
        public bool dbCanAppend { get; set; }
        public bool dbCanRestart { get; set; }
        public bool dbCanScroll { get; set; }
        public bool dbCanUpdate { get; set; }
        public bool dbIsBOF { get; set; }
        public bool dbIsEOF { get; set; }
        public bool dbIsOpen { get; set; }
        public int dbRecordCount { get; set; }
        public bool AutoRubberBand { get; set; }
        public uint FrameColor { get; set; } = 0;
        public short FrameThickness { get; set; }
        public short FrameInnerThickness { get; set; }
        public short FrameOuterThickness { get; set; }
        public bool Transparent { get; set; }
        public short DrawPenStyle { get; set; }
        public short DrawPenWidth { get; set; } = 1;
        public uint DrawPenColor { get; set; }
        public short DrawMode { get; set; } = 13;
        public short DrawFillStyle { get; set; }
        public uint DrawFillColor { get; set; }
        public bool DrawPersistence { get; set; } = true;
        public bool FloaterVisible { get; set; }
        public short RgnFrameType { get; set; }
        public short ProgressivePasses { get; set; }
        public uint get_BitmapPalette(short iIndex) { return 0; }
        public void set_BitmapPalette(short iIndex, uint p1) { }

        public short Average(short iDim) { return default(short); }
        public short Median(short iDim) { return default(short); }
        public short Despeckle() { return default(short); }
        public short HistoEqualize() { return default(short); }
        public short Hue(short iAngle) { return default(short); }
        public short Sharpen(short iChange) { return default(short); }
        public short Saturation(short iChange) { return default(short); }
        public short Mosaic(short iDim) { return default(short); }
        public short SpatialFilter(short iType) { return default(short); }
        public short BinaryFilter(short iType) { return default(short); }
        public short Posterize(short iLevels) { return default(short); }
        public short Emboss(short iDirection, short iDepth) { return default(short); }
        public short AddNoise(short iRange, short iChannel) { return default(short); }
        public short IntensityDetect(short iLow, short iHigh) { return default(short); }
        public short StretchIntensity() { return default(short); }
        public short Deskew() { return default(short); }
        public short GammaCorrect(short iGamma) { return default(short); }
        public short Shear(short iAngle, bool bHorizontal, uint crFill) { return default(short); }
        public short Halftone(short iType, int iAngle) { return default(short); }
        public short SetDIB(int hDIB) { return default(short); }
        public int GetDIB() { return default(int); }
        public short SetDDB(int hDC, int hBitmap, int hPalette) { return default(short); }
        public int GetDDB(int hDC) { return default(int); }
        public short RemapIntensity(short iChannel) { return default(short); }
        public short GetHistogram(short iChannel) { return default(short); }
        public short ColorRes(short iBitsPerPixel, short iPalette, short iDither, short iColors) { return default(short); }
        public short ColorSeparate(int iFlags) { return default(short); }
        public short ColorMerge(int iFlags) { return default(short); }
        public short Underlay(int hBitmap, short iFlags) { return default(short); }
        public short Combine(float fLeft, float fTop, float fWidth, float fHeight, int hBitmap, float fSrcLeft, float fSrcTop, int iFlags) { return default(short); }
        public short Trim(float fLeft, float fTop, float fWidth, float fHeight) { return default(short); }
        public short SaveWithStamp(string pszName, short iFormat, short iBitsPerPixel, short iQuality, float fStampWidth, float fStampHeight, short iStampBits) { return default(short); }
        public short LoadStamp(string pszName) { return default(short); }
        public void SetRubberBandRect(float fLeft, float fTop, float fWidth, float fHeight) { }
        public void dbAddNew() { }
        public void dbDelete() { }
        public void dbEdit() { }
        public void dbMove(int lRows) { }
        public void dbMoveFirst() { }
        public void dbMoveLast() { }
        public void dbMoveNext() { }
        public void dbMovePrev() { }
        public void dbClose() { }
        public int GetPalette(int hDC) { return default(int); }
        public bool dbRequery() { return default(bool); }
        public bool dbOpen(string pszConnect, string pszSQL, string pszField, int iOptions) { return default(bool); }
        public short dbUpdate(short iFormat, short iBitsPerPixel, short iQuality) { return default(short); }
        public int PrintStart() { return default(int); }
        public void PrintEnd(int hDC) { }
        public short TwainRealize(int hWnd) { return default(short); }
        public short TwainEnumSources(int hWnd) { return default(short); }
        public short StartFeedLoad(short iBitsPerPixel, short iPage, short iPages) { return default(short); }
        public short StopFeedLoad() { return default(short); }
        public short SaveMemory(ref int phMem, short iFormat, short iBitsPerPixel, short iQuality, ref int piSize) { return default(short); }
        public short LoadMemory(int hMem, short iBitsPerPixel, short iPage, int iSize) { return default(short); }
        public short GetMemoryInfo(int hMem, short iPage, int iSize) { return default(short); }
        public short FeedLoad(object vBuffer, int iSize) { return default(short); }
        public bool DeleteRgnHandle(int hRgn) { return default(bool); }
        public int GetRgnArea() { return default(int); }
        public int GetRgnHandle() { return default(int); }
        public bool IsPtInRgn(float fx, float fy) { return default(bool); }
        public short OffsetRgn(float fDx, float fDy) { return default(short); }
        public short SetRgnColor(uint crMatch, short iCombineMode) { return default(short); }
        public short SetRgnHandle(int hRgn, float fDx, float fDy, short iCombineMode) { return default(short); }
        public short SetRgnEllipse(float fLeft, float fTop, float fWidth, float fHeight, short iCombineMode) { return default(short); }
        public short SetRgnRoundRect(float fLeft, float fTop, float fWidth, float fHeight, float fWidthEllipse, float fHeightEllipse, short iCombineMode) { return default(short); }
        public int GetFloaterHandle() { return default(int); }
        public short SetFloaterDstClipRect(float fLeft, float fTop, float fWidth, float fHeight) { return default(short); }
        public short SetRgnPolygon(short iFillMode, short iCombineMode) { return default(short); }
        public short RepaintRect(float fLeft, float fTop, float fWidth, float fHeight, bool bErase) { return default(short); }
        public short AnnSetTag(int hObject, int iTag) { return default(short); }
        public int AnnGetTag(int hObject) { return default(int); }
        public short AnnGetType(int hObject) { return default(short); }
        public short AnnSave(string pszFile, short iFormat, bool fSelected) { return default(short); }
        public short AnnLoad(string pszFile, short iPage) { return default(short); }
        public short AnnCopy(short iFormat, bool fSelected, bool fEmpty) { return default(short); }
        public short AnnPaste() { return default(short); }
        public short AnnRealize(bool fRedactOnly) { return default(short); }
        public short AnnFlip(bool bUseHorz, float fHorz, bool bSelected) { return default(short); }
        public short AnnReverse(bool bUseVert, float fVert, bool bSelected) { return default(short); }
        public short AnnRotate(bool bUseCenter, float fCenterX, float fCenterY, float fAngle, bool bSelected) { return default(short); }
        public short AnnSetAutoText(short iItem, string pszText) { return default(short); }
        public string AnnGetAutoText(short iItem) { return default(string); }
        public short ColorResList(short iBitsPerPixel, short iPalette, short iDither, short iColors) { return default(short); }
        public int GetColorCount() { return default(int); }
        public short InsertBitmapListItem(short iIndex, int hBitmap) { return default(short); }
        public short EnumDimensions(string pszFile) { return default(short); }
        public short SetDimension(short iFormat, float fWidth, float fHeight) { return default(short); }
        public short GetDimension(short iFormat) { return default(short); }
        public short GetServerBitmap(int pServer) { return default(short); }
        public short SetServerBitmap(int pServer) { return default(short); }
        public short DeleteBitmapListItems(short iIndex, short iCount) { return default(short); }
        public short AnnLoadMemory(int hMem, int iSize) { return default(short); }
        public short AnnSaveMemory(ref int phMem, short iFormat, bool bSelected, ref int piSize) { return default(short); }
        public short DrawTextOut(float fx, float fy, string pszText) { return default(short); }
        public float DrawTextWidth(string pszText) { return default(float); }
        public float DrawTextHeight(string pszText) { return default(float); }
        public short ZoomToRect(float fLeft, float fTop, float fWidth, float fHeight) { return default(short); }
        public short Solarize(short iThreshold) { return default(short); }
        public short AutoTrim(short iThreshold) { return default(short); }
        public short MinFilter(short iDim) { return default(short); }
        public short MaxFilter(short iDim) { return default(short); }
        public short Oilify(short iDim) { return default(short); }
        public object ReadComment(string pszFile, short iPage, short iIndex) { return default(object); }
        public int AnnGetPointCount(int hObject) { return default(int); }
        public object AnnGetPointX(int hObject) { return default(object); }
        public object AnnGetPointY(int hObject) { return default(object); }
        public short AnnGetSelectCount() { return default(short); }
        public object AnnGetSelectList() { return default(object); }
        public short FastRotate(short iAngle) { return default(short); }
        public short AnnMove(float dxOffset, float dyOffset, bool bSelected) { return default(short); }
        public short DrawShape(short uShape, int BackgroundImage) { return default(short); }
        public short DrawText(string szText, int ForegroundImage) { return default(short); }
        public short WindowLevel() { return default(short); }
        public short GetMinMaxVal() { return default(short); }
        public short GetMinMaxBits() { return default(short); }
        public short AnnLock(int hObject, string pszKey, bool fSelected) { return default(short); }
        public short AnnUnlock(int hObject, string pszKey) { return default(short); }
        public bool AnnGetLocked(int hObject) { return default(bool); }
        public short AnnUnrealize(int hObject, bool fSelected) { return default(short); }
        public short AnnSaveTag(bool fWangMode, bool fSelected) { return default(short); }
        public short AnnSetHyperlinkString(int hObject, short uType, string pszHyperlink) { return default(short); }
        public short AnnSetHyperlinkMsg(int hObject, short uType, int lParam1, int lParam2, int lParam3, int lParam4, int lParam5) { return default(short); }
        public short AnnGetHyperlinkType(int hObject) { return default(short); }
        public string AnnGetHyperlinkString(int hObject) { return default(string); }
        public int AnnGetHyperlinkParam(int hObject, short iParamIndex) { return default(int); }
        public short PreLoadFilters(short iFixedFilters, short iCachedFilters, string pszFilters) { return default(short); }
        public short IgnoreFilters(string pszFilters) { return default(short); }
        public short ZoomIn() { return default(short); }
        public short TwainCloseSession(int hWnd) { return default(short); }
        public short ShowPanWin(bool bShow) { return default(short); }
        public short DeletePage(string pszName, short iPage) { return default(short); }
        public short Picturize(string pszDirectory, short iFlags, float fCellWidth, float fCellHeight) { return default(short); }
        public short get_RemapTable(short iIndex) { return default(short); }
        public void set_RemapTable(short iIndex, short p1) { }
        public int get_HistogramTable(short iIndex) { return default(int); }
        public void set_HistogramTable(short iIndex, int p1) { }
        public uint get_UserPalette(short iIndex) { return default(uint); }
        public void set_UserPalette(short iIndex, uint p1) { }
        public int get_ColorPlanes(short iIndex) { return default(int); }
        public void set_ColorPlanes(short iIndex, int p1) { }
        public bool get_InfoPCDRes(short iIndex) { return default(bool); }
        public string get_TwainSourceList(short iIndex) { return default(string); }
        public float get_PolygonX(short iIndex) { return default(float); }
        public void set_PolygonX(short iIndex, float p1) { }
        public float get_PolygonY(short iIndex) { return default(float); }
        public void set_PolygonY(short iIndex, float p1) { }
        public uint get_AnimationPalette(short iIndex) { return default(uint); }
        public void set_AnimationPalette(short iIndex, uint p1) { }
        public float get_DimensionWidth(short iIndex) { return default(float); }
        public float get_DimensionHeight(short iIndex) { return default(float); }
        public object get_Comment(short iIndex) { return default(object); }
        public void set_Comment(short iIndex, object p1) { }
        /// <summary>
        /// Here every point reads 0 and set_Pixel leaves the picture unchanged, unlike the LEAD
        /// control, where Pixel reads and writes the colour of the bitmap's pixel at that point.
        /// </summary>
        public uint get_Pixel(float x, float y) { return default(uint); }
        public void set_Pixel(float x, float y, uint p2) { }
        public uint get_LevelLUT(int iIndex) { return default(uint); }
        public void set_LevelLUT(int iIndex, uint p1) { }
        public short AnnEnumerate(int hObject, short iFlags) { return default(short); }
        public float get_SaveResolutionWidth(short iIndex) { return default(float); }
        public void set_SaveResolutionWidth(short iIndex, float p1) { }
        public float get_SaveResolutionHeight(short iIndex) { return default(float); }
        public void set_SaveResolutionHeight(short iIndex, float p1) { }
    }
}
