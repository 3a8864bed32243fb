/*
 * Declares a hidden, dispatch-only COM interface for driving an imaging component: loading and
 * saving images, filters, regions, annotations, drawing, printing, TWAIN acquisition and a
 * recordset-bound image. ComImport with InterfaceIsIDispatch means no managed implementation
 * exists; an instance is a COM object cast to this type, and the cast succeeds only if that object
 * answers QueryInterface for the Guid. Every call is late-bound, so the runtime packs the
 * arguments into variants and calls IDispatch::Invoke with the member's DispId. The DispId numbers
 * and argument order, not the C# names, must match the component. Handles travel as ints, and the
 * signatures pair members such as PrintStart with PrintEnd, SaveMemory with LoadMemory, and
 * GetRgnHandle with SetRgnHandle and DeleteRgnHandle.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace TalsaZa
{
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
	[Guid("00100001-B1BA-11CE-ABC6-F5B2E79D9E3F")]
	public partial interface _DLead
	{
		/// <summary>
		/// DispId -552 is the standard OLE DISPID_ABOUTBOX, so a container that looks up that fixed
		/// id reaches this member whatever it is called. Like every member here, it is marked
		/// InternalCall and has no managed body: the runtime builds the call through the COM
		/// wrapper and dispatches it by the id.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(-552), PreserveSig]
		void AboutBox();

		/// <summary>
		/// Average, Median, Mosaic, MinFilter, MaxFilter and Oilify each take one short size
		/// argument, which goes out as a 2-byte integer variant. An int must be cast first, and an
		/// unchecked cast wraps: (short)40000 becomes 40000 - 65536 = -25536.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(270), PreserveSig]
		short Average([In]short iDim);

		/// <summary>
		/// The DispIds here run consecutively from 270. Because dispatch uses the attribute's id
		/// and not the declaration order, members can be reordered, but renumbering one breaks its
		/// calls.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(271), PreserveSig]
		short Median([In]short iDim);

		/// <summary>
		/// iChange is a signed short, so one member takes negative as well as positive amounts. The
		/// range the component accepts is not checked on the managed side.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(272), PreserveSig]
		short Contrast([In]short iChange);

		/// <summary>
		/// Despeckle, Flip, Invert, Reverse, HistoEqualize and StretchIntensity take no image
		/// argument. They act on state held inside the COM object, so their effect depends on
		/// whatever earlier calls such as Load, SetPicture or CreateBitmap left there.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(273), PreserveSig]
		short Despeckle();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(274), PreserveSig]
		short Flip();

		/// <summary>
		/// iBitsPerPixel is also the second argument of Load, CreateBitmap and StartFeedLoad, and
		/// the third of Save. It is a short everywhere, so one value can be passed unchanged
		/// between them.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(275), PreserveSig]
		short Grayscale([In]short iBitsPerPixel);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(276), PreserveSig]
		short HistoEqualize();

		/// <summary>
		/// Hue takes its angle as a short, while Rotate and Halftone take an int angle. Values
		/// above 32767 can only reach those two.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(277), PreserveSig]
		short Hue([In]short iAngle);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(278), PreserveSig]
		short Intensity([In]short iChange);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(279), PreserveSig]
		short Invert();

		/// <summary>
		/// The window handle is carried as a 32-bit int. ComAliasName only records the OLE_HANDLE
		/// alias from the type library and does not change marshalling. To pass an IntPtr, use
		/// ToInt32, which throws OverflowException when the value does not fit in 32 bits.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(280), PreserveSig]
		short TwainAcquire([In, ComAliasName("StdType.OLE_HANDLE")]int hWnd);

		/// <summary>
		/// TwainSelect, TwainRealize, TwainEnumSources and TwainCloseSession take the same kind of
		/// hWnd argument as TwainAcquire. Each returns a short that the caller must inspect itself.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(281), PreserveSig]
		short TwainSelect([In, ComAliasName("StdType.OLE_HANDLE")]int hWnd);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(282), PreserveSig]
		short Sharpen([In]short iChange);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(283), PreserveSig]
		short Saturation([In]short iChange);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(284), PreserveSig]
		short Reverse();

		/// <summary>
		/// ForceRepaint takes no rectangle. RepaintRect further down is the member that takes an
		/// area and an erase flag.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(285), PreserveSig]
		short ForceRepaint();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(286), PreserveSig]
		short Mosaic([In]short iDim);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(287), PreserveSig]
		short SpatialFilter([In]short iType);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(288), PreserveSig]
		short BinaryFilter([In]short iType);

		/// <summary>
		/// pszName is copied into a BSTR for the duration of the call and freed afterwards, and a
		/// null string goes out as a null BSTR. The four shorts after it are positional, so
		/// swapping format, bits, quality or modify still compiles.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(289), PreserveSig]
		short Save([In, MarshalAs(UnmanagedType.BStr)]string pszName, [In]short iFormat,
			[In]short iBitsPerPixel, [In]short iQuality, [In]short iModify);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(290), PreserveSig]
		short Posterize([In]short iLevels);

		/// <summary>
		/// The returned IPictureDisp is a COM interface pointer that the runtime wraps in a managed
		/// wrapper. SetPicture below accepts the same type, so a picture can be taken from one
		/// instance and handed to another.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(291), PreserveSig]
		[return: MarshalAs(UnmanagedType.Interface)]
		[return: ComAliasName("StdType.IPictureDisp")]
		StdType.IPictureDisp GetPicture();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(292), PreserveSig]
		short SetPicture([In, MarshalAs(UnmanagedType.Interface), ComAliasName("StdType.IPictureDisp")]StdType.IPictureDisp pPicture);

		/// <summary>
		/// The angle is an int (VT_I4), and bResize goes out as a VARIANT_BOOL, where true is -1
		/// and false is 0. crFill is an OLE_COLOR laid out as 0x00BBGGRR, so pure red is
		/// 0x000000FF.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(293), PreserveSig]
		short Rotate([In]int iAngle, [In]bool bResize, [In, ComAliasName("StdType.OLE_COLOR")]uint crFill);

		/// <summary>
		/// Emboss, AddNoise and IntensityDetect each take two shorts in a fixed order. Two
		/// same-typed arguments can be swapped without any compile error.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(294), PreserveSig]
		short Emboss([In]short iDirection, [In]short iDepth);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(295), PreserveSig]
		short AddNoise([In]short iRange, [In]short iChannel);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(296), PreserveSig]
		short IntensityDetect([In]short iLow, [In]short iHigh);

		/// <summary>
		/// Fill uses the same 0x00BBGGRR OLE_COLOR layout as Rotate and Shear. For example, pure
		/// blue is 0x00FF0000.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(297), PreserveSig]
		short Fill([In, ComAliasName("StdType.OLE_COLOR")]uint crFill);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(298), PreserveSig]
		short StretchIntensity();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(299), PreserveSig]
		short Deskew();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(300), PreserveSig]
		short GammaCorrect([In]short iGamma);

		/// <summary>
		/// Shear takes a short angle, unlike Rotate's int angle, plus a bool flag and a fill
		/// colour. Values outside -32768..32767 cannot be expressed.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(301), PreserveSig]
		short Shear([In]short iAngle, [In]bool bHorizontal,
			[In, ComAliasName("StdType.OLE_COLOR")]uint crFill);

		/// <summary>
		/// The width and height are floats, while iBitsPerPixel is a short. The unit of the float
		/// sizes is whatever the component uses for its other float coordinates.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(302), PreserveSig]
		short CreateBitmap([In]float fWidth, [In]float fHeight, [In]short iBitsPerPixel);

		/// <summary>
		/// hDC is a device context owned by the caller. The area is given as left, top, width and
		/// height, so left 10 with width 20 reaches x = 30. Capture below uses the same
		/// five-argument layout.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(303), PreserveSig]
		short Render([In, ComAliasName("StdType.OLE_HANDLE")]int hDC, [In]float fLeft,
			[In]float fTop, [In]float fWidth, [In]float fHeight);

		/// <summary>
		/// The DC comes back as an int. ReleaseBitmapDC takes no argument, so which DC it releases
		/// is decided by state inside the component, not by anything the caller passes.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(304), PreserveSig]
		[return: ComAliasName("StdType.OLE_HANDLE")]
		int GetBitmapDC();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(305), PreserveSig]
		short ReleaseBitmapDC();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(306), PreserveSig]
		short Halftone([In]short iType, [In]int iAngle);

		/// <summary>
		/// Size takes float dimensions plus a short flag word. The flag values themselves are not
		/// defined in this interface.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(307), PreserveSig]
		short Size([In]float fWidth, [In]float fHeight, [In]short iFlags);

		/// <summary>
		/// Copy and Paste each take a single short flag argument and return a short.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(308), PreserveSig]
		short Copy([In]short iFlags);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(309), PreserveSig]
		short Paste([In]short iFlags);

		/// <summary>
		/// iPage and iPages are shorts, so page numbers above 32767 cannot be requested. pszName
		/// goes out as a BSTR, like Save's name.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(310), PreserveSig]
		short Load([In, MarshalAs(UnmanagedType.BStr)]string pszName, [In]short iBitsPerPixel,
			[In]short iPage, [In]short iPages);

		/// <summary>
		/// The DIB handle passed in here and the one GetDIB returns are both plain ints. Nothing in
		/// the type ties a handle to its owner, so ownership after the call rests with the
		/// component's rules.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(311), PreserveSig]
		short SetDIB([In, ComAliasName("StdType.OLE_HANDLE")]int hDIB);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(312), PreserveSig]
		[return: ComAliasName("StdType.OLE_HANDLE")]
		int GetDIB();

		/// <summary>
		/// SetDDB takes three same-typed handles: DC, bitmap, then palette. Passing them out of
		/// order compiles. GetDDB below takes the DC and returns a bitmap handle.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(313), PreserveSig]
		short SetDDB([In, ComAliasName("StdType.OLE_HANDLE")]int hDC,
			[In, ComAliasName("StdType.OLE_HANDLE")]int hBitmap, [In, ComAliasName("StdType.OLE_HANDLE")]int hPalette);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(314), PreserveSig]
		[return: ComAliasName("StdType.OLE_HANDLE")]
		int GetDDB([In, ComAliasName("StdType.OLE_HANDLE")]int hDC);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(315), PreserveSig]
		short RemapIntensity([In]short iChannel);

		/// <summary>
		/// GetHistogram returns only a short. The indexed HistogramTable property, DispId 445, is
		/// the member that exposes per-index int values.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(316), PreserveSig]
		short GetHistogram([In]short iChannel);

		/// <summary>
		/// ColorRes and ColorResList (DispId 390) share an identical signature of four shorts. Only
		/// the DispId decides which operation runs.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(317), PreserveSig]
		short ColorRes([In]short iBitsPerPixel, [In]short iPalette, [In]short iDither, [In]short iColors);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(318), PreserveSig]
		short Capture([In, ComAliasName("StdType.OLE_HANDLE")]int hDC, [In]float fLeft,
			[In]float fTop, [In]float fWidth, [In]float fHeight);

		/// <summary>
		/// ColorSeparate and ColorMerge take their flags as an int (VT_I4), unlike the short flags
		/// of Copy, Paste and Size.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(319), PreserveSig]
		short ColorSeparate([In]int iFlags);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(320), PreserveSig]
		short ColorMerge([In]int iFlags);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(321), PreserveSig]
		short Underlay([In, ComAliasName("StdType.OLE_HANDLE")]int hBitmap, [In]short iFlags);

		/// <summary>
		/// Combine describes a destination rectangle (left, top, width, height) and only the
		/// source's top-left corner. The source extent therefore follows from the destination size.
		/// Flags are an int.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(322), PreserveSig]
		short Combine([In]float fLeft, [In]float fTop, [In]float fWidth, [In]float fHeight,
			[In, ComAliasName("StdType.OLE_HANDLE")]int hBitmap, [In]float fSrcLeft, [In]float fSrcTop, [In]int iFlags);

		/// <summary>
		/// SetDstRect, SetDstClipRect, SetSrcRect and SetSrcClipRect, DispIds 323 to 326, have
		/// identical signatures. Calling the wrong one compiles and silently sets a different
		/// rectangle.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(323), PreserveSig]
		short SetDstRect([In]float fLeft, [In]float fTop, [In]float fWidth, [In]float fHeight);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(324), PreserveSig]
		short SetDstClipRect([In]float fLeft, [In]float fTop, [In]float fWidth, [In]float fHeight);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(325), PreserveSig]
		short SetSrcRect([In]float fLeft, [In]float fTop, [In]float fWidth, [In]float fHeight);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(326), PreserveSig]
		short SetSrcClipRect([In]float fLeft, [In]float fTop, [In]float fWidth, [In]float fHeight);

		/// <summary>
		/// Trim uses the left, top, width and height layout: top 5 with height 50 covers rows from
		/// 5 up to 55.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(327), PreserveSig]
		short Trim([In]float fLeft, [In]float fTop, [In]float fWidth, [In]float fHeight);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(328), PreserveSig]
		short HistoContrast([In]short iChange);

		/// <summary>
		/// GetFileInfo takes a file name and a short page index and returns a short status. No
		/// other data comes back through its signature.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(329), PreserveSig]
		short GetFileInfo([In, MarshalAs(UnmanagedType.BStr)]string pszName, [In]short iPage);

		/// <summary>
		/// SaveWithStamp extends Save's argument list with two float sizes and a short bit depth
		/// for the stamp. LoadStamp below reads one back by file name.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(330), PreserveSig]
		short SaveWithStamp([In, MarshalAs(UnmanagedType.BStr)]string pszName,
			[In]short iFormat, [In]short iBitsPerPixel, [In]short iQuality, [In]float fStampWidth,
			[In]float fStampHeight, [In]short iStampBits);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(331), PreserveSig]
		short LoadStamp([In, MarshalAs(UnmanagedType.BStr)]string pszName);

		/// <summary>
		/// SetRubberBandRect returns void, unlike its neighbours. No status value comes back, so
		/// the caller gets no result to check.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(332), PreserveSig]
		void SetRubberBandRect([In]float fLeft, [In]float fTop, [In]float fWidth, [In]float fHeight);

		/// <summary>
		/// GetClientDC returns an int handle, and ReleaseClientDC takes none. As with GetBitmapDC,
		/// the release is matched by component state.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(333), PreserveSig]
		[return: ComAliasName("StdType.OLE_HANDLE")]
		int GetClientDC();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(334), PreserveSig]
		short ReleaseClientDC();

		/// <summary>
		/// dbAddNew through dbClose return nothing. dbRequery, dbOpen and dbUpdate are the
		/// recordset members that do return a value.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(335), PreserveSig]
		void dbAddNew();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(336), PreserveSig]
		void dbDelete();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(337), PreserveSig]
		void dbEdit();

		/// <summary>
		/// lRows is a signed 32-bit int, so one call can express a move in either direction, for
		/// example -3 or 3.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(338), PreserveSig]
		void dbMove([In]int lRows);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(339), PreserveSig]
		void dbMoveFirst();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(340), PreserveSig]
		void dbMoveLast();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(341), PreserveSig]
		void dbMoveNext();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(342), PreserveSig]
		void dbMovePrev();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(343), PreserveSig]
		void dbClose();

		/// <summary>
		/// GetPalette takes a DC handle and returns a palette handle, both as ints.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(344), PreserveSig]
		[return: ComAliasName("StdType.OLE_HANDLE")]
		int GetPalette([In, ComAliasName("StdType.OLE_HANDLE")]int hDC);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(345), PreserveSig]
		bool dbRequery();

		/// <summary>
		/// The three strings go out as BSTRs and iOptions as an int. The bool result comes back
		/// from a VARIANT_BOOL, where any non-zero value reads as true.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(346), PreserveSig]
		bool dbOpen([In, MarshalAs(UnmanagedType.BStr)]string pszConnect,
			[In, MarshalAs(UnmanagedType.BStr)]string pszSQL, [In, MarshalAs(UnmanagedType.BStr)]string pszField, [In]int iOptions);

		/// <summary>
		/// dbUpdate takes the same format, bits and quality triple, in the same order, as Save's
		/// second to fourth arguments.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(347), PreserveSig]
		short dbUpdate([In]short iFormat, [In]short iBitsPerPixel, [In]short iQuality);

		/// <summary>
		/// PrintStart returns a DC handle as an int, and PrintEnd takes that same handle back. Pass
		/// PrintEnd the value PrintStart returned.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(348), PreserveSig]
		[return: ComAliasName("StdType.OLE_HANDLE")]
		int PrintStart();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(349), PreserveSig]
		void PrintEnd([In, ComAliasName("StdType.OLE_HANDLE")]int hDC);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(350), PreserveSig]
		short TwainRealize([In, ComAliasName("StdType.OLE_HANDLE")]int hWnd);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(351), PreserveSig]
		short TwainEnumSources([In, ComAliasName("StdType.OLE_HANDLE")]int hWnd);

		/// <summary>
		/// UnlockSupport returns void, and IsSupportLocked with the same iType reports the
		/// resulting state as a bool.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(352), PreserveSig]
		void UnlockSupport([In]short iType, [In, MarshalAs(UnmanagedType.BStr)]string pszKey);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(353), PreserveSig]
		bool IsSupportLocked([In]short iType);

		/// <summary>
		/// StartFeedLoad, FeedLoad and StopFeedLoad are declared as a set. FeedLoad takes its data
		/// separately, so by signature StartFeedLoad carries the bit depth and page arguments.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(354), PreserveSig]
		short StartFeedLoad([In]short iBitsPerPixel, [In]short iPage, [In]short iPages);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(355), PreserveSig]
		short StopFeedLoad();

		/// <summary>
		/// Both ref ints are marshalled in and out: the caller's values go to the component, and
		/// whatever it writes back replaces them. After the call, phMem and piSize have the same
		/// types LoadMemory takes as hMem and iSize.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(356), PreserveSig]
		short SaveMemory([In, Out, ComAliasName("StdType.OLE_HANDLE")]ref int phMem, [In]short iFormat,
			[In]short iBitsPerPixel, [In]short iQuality, [In, Out]ref int piSize);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(357), PreserveSig]
		short LoadMemory([In, ComAliasName("StdType.OLE_HANDLE")]int hMem,
			[In]short iBitsPerPixel, [In]short iPage, [In]int iSize);

		/// <summary>
		/// GetMemoryInfo takes a memory handle, a page and a size, mirroring LoadMemory's hMem and
		/// iSize.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(358), PreserveSig]
		short GetMemoryInfo([In, ComAliasName("StdType.OLE_HANDLE")]int hMem, [In]short iPage,
			[In]int iSize);

		/// <summary>
		/// vBuffer is marshalled as a VARIANT, so a byte[] goes out as a SAFEARRAY of bytes. iSize
		/// is passed separately and is not derived from the array's length here.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(359), PreserveSig]
		short FeedLoad([In, MarshalAs(UnmanagedType.Struct)]object vBuffer, [In]int iSize);

		/// <summary>
		/// DeleteRgnHandle takes a region handle as an int and returns a bool, unlike FreeRgn,
		/// which takes no handle and returns a short.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(360), PreserveSig]
		bool DeleteRgnHandle([In, ComAliasName("StdType.OLE_HANDLE")]int hRgn);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(361), PreserveSig]
		short FreeRgn();

		/// <summary>
		/// GetRgnArea returns an int, so areas above 32767 fit, which a short return could not
		/// hold.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(362), PreserveSig]
		int GetRgnArea();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(363), PreserveSig]
		[return: ComAliasName("StdType.OLE_HANDLE")]
		int GetRgnHandle();

		/// <summary>
		/// IsPtInRgn takes float coordinates in the same float coordinate convention as the
		/// rectangle members.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(364), PreserveSig]
		bool IsPtInRgn([In]float fx, [In]float fy);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(365), PreserveSig]
		short OffsetRgn([In]float fDx, [In]float fDy);

		/// <summary>
		/// Each SetRgn member ends with iCombineMode, which tells the component how to merge the
		/// new shape with the current region.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(366), PreserveSig]
		short SetRgnColor([In, ComAliasName("StdType.OLE_COLOR")]uint crMatch, [In]short iCombineMode);

		/// <summary>
		/// fDx and fDy offset the supplied region before it is combined. OffsetRgn moves the
		/// current region by the same kind of float pair.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(367), PreserveSig]
		short SetRgnHandle([In, ComAliasName("StdType.OLE_HANDLE")]int hRgn, [In]float fDx,
			[In]float fDy, [In]short iCombineMode);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(368), PreserveSig]
		short SetRgnEllipse([In]float fLeft, [In]float fTop, [In]float fWidth, [In]float fHeight,
			[In]short iCombineMode);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(369), PreserveSig]
		short SetRgnRect([In]float fLeft, [In]float fTop, [In]float fWidth, [In]float fHeight,
			[In]short iCombineMode);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(370), PreserveSig]
		short SetRgnRoundRect([In]float fLeft, [In]float fTop, [In]float fWidth, [In]float fHeight,
			[In]float fWidthEllipse, [In]float fHeightEllipse, [In]short iCombineMode);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(371), PreserveSig]
		bool IsPtInFloater([In]float fx, [In]float fy);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(372), PreserveSig]
		[return: ComAliasName("StdType.OLE_HANDLE")]
		int GetFloaterHandle();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(373), PreserveSig]
		short SetFloaterDstRect([In]float fLeft, [In]float fTop, [In]float fWidth, [In]float fHeight);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(374), PreserveSig]
		short SetFloaterDstClipRect([In]float fLeft, [In]float fTop, [In]float fWidth, [In]float fHeight);

		/// <summary>
		/// SetRgnPolygon takes no coordinates, so the polygon must already be held by the
		/// component. The indexed PolygonX and PolygonY setters, DispIds 450 and 451, take a short
		/// index and a float each.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(375), PreserveSig]
		short SetRgnPolygon([In]short iFillMode, [In]short iCombineMode);

		/// <summary>
		/// RepaintRect adds a bErase flag, which goes out as VARIANT_BOOL, to the usual left, top,
		/// width and height rectangle.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(376), PreserveSig]
		short RepaintRect([In]float fLeft, [In]float fTop, [In]float fWidth, [In]float fHeight,
			[In]bool bErase);

		/// <summary>
		/// AnnSetTag stores an int against an annotation handle, and AnnGetTag takes the same
		/// handle to return an int.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(377), PreserveSig]
		short AnnSetTag([In, ComAliasName("StdType.OLE_HANDLE")]int hObject, [In]int iTag);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(378), PreserveSig]
		int AnnGetTag([In, ComAliasName("StdType.OLE_HANDLE")]int hObject);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(379), PreserveSig]
		short AnnGetType([In, ComAliasName("StdType.OLE_HANDLE")]int hObject);

		/// <summary>
		/// AnnSave writes to a file, while AnnSaveMemory, DispId 400, uses the in/out
		/// handle-and-size pattern of SaveMemory.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(380), PreserveSig]
		short AnnSave([In, MarshalAs(UnmanagedType.BStr)]string pszFile, [In]short iFormat, [In]bool fSelected);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(381), PreserveSig]
		short AnnLoad([In, MarshalAs(UnmanagedType.BStr)]string pszFile, [In]short iPage);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(382), PreserveSig]
		short AnnCopy([In]short iFormat, [In]bool fSelected, [In]bool fEmpty);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(383), PreserveSig]
		short AnnPaste();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(384), PreserveSig]
		short AnnRealize([In]bool fRedactOnly);

		/// <summary>
		/// AnnFlip and AnnReverse pair a bool flag with a float position and end with a bSelected
		/// flag. The two bools are easy to swap because both are plain bool.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(385), PreserveSig]
		short AnnFlip([In]bool bUseHorz, [In]float fHorz, [In]bool bSelected);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(386), PreserveSig]
		short AnnReverse([In]bool bUseVert, [In]float fVert, [In]bool bSelected);

		/// <summary>
		/// AnnRotate takes the centre as two floats guarded by bUseCenter, then the angle as a
		/// float, unlike the image Rotate's int angle.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(387), PreserveSig]
		short AnnRotate([In]bool bUseCenter, [In]float fCenterX,
			[In]float fCenterY, [In]float fAngle, [In]bool bSelected);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(388), PreserveSig]
		short AnnSetAutoText([In]short iItem, [In, MarshalAs(UnmanagedType.BStr)]string pszText);

		/// <summary>
		/// The returned BSTR is converted to a managed string, and the native copy is freed by the
		/// marshaller.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(389), PreserveSig]
		[return: MarshalAs(UnmanagedType.BStr)]
		string AnnGetAutoText([In]short iItem);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(390), PreserveSig]
		short ColorResList([In]short iBitsPerPixel, [In]short iPalette, [In]short iDither, [In]short iColors);

		/// <summary>
		/// GetColorCount returns an int, so counts above 32767 are representable.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(391), PreserveSig]
		int GetColorCount();

		/// <summary>
		/// InsertBitmapListItem takes a position and a bitmap handle. DeleteBitmapListItems takes a
		/// start index and a count, both shorts.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(392), PreserveSig]
		short InsertBitmapListItem([In]short iIndex, [In, ComAliasName("StdType.OLE_HANDLE")]int hBitmap);

		/// <summary>
		/// EnumDimensions takes a file name. The indexed DimensionWidth and DimensionHeight
		/// properties, DispIds 453 and 454, are getters only.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(393), PreserveSig]
		short EnumDimensions([In, MarshalAs(UnmanagedType.BStr)]string pszFile);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(394), PreserveSig]
		short SetDimension([In]short iFormat, [In]float fWidth, [In]float fHeight);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(395), PreserveSig]
		short GetDimension([In]short iFormat);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(396), PreserveSig]
		short GetServerBitmap([In]int pServer);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(397), PreserveSig]
		short SetServerBitmap([In]int pServer);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(398), PreserveSig]
		short DeleteBitmapListItems([In]short iIndex, [In]short iCount);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(399), PreserveSig]
		short AnnLoadMemory([In, ComAliasName("StdType.OLE_HANDLE")]int hMem, [In]int iSize);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(400), PreserveSig]
		short AnnSaveMemory([In, Out, ComAliasName("StdType.OLE_HANDLE")]ref int phMem, [In]short iFormat,
			[In]bool bSelected, [In, Out]ref int piSize);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(401), PreserveSig]
		short DrawEllipse([In]float fLeft, [In]float fTop, [In]float fWidth, [In]float fHeight);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(402), PreserveSig]
		short DrawRectangle([In]float fLeft, [In]float fTop, [In]float fWidth, [In]float fHeight);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(403), PreserveSig]
		short DrawLine([In]float fX1, [In]float fY1, [In]float fX2, [In]float fY2);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(404), PreserveSig]
		short DrawTextOut([In]float fx, [In]float fy, [In, MarshalAs(UnmanagedType.BStr)]string pszText);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(405), PreserveSig]
		float DrawTextWidth([In, MarshalAs(UnmanagedType.BStr)]string pszText);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(406), PreserveSig]
		float DrawTextHeight([In, MarshalAs(UnmanagedType.BStr)]string pszText);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(407), PreserveSig]
		short ZoomToRect([In]float fLeft, [In]float fTop, [In]float fWidth, [In]float fHeight);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(408), PreserveSig]
		short Solarize([In]short iThreshold);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(409), PreserveSig]
		short AutoTrim([In]short iThreshold);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(410), PreserveSig]
		short MinFilter([In]short iDim);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(411), PreserveSig]
		short MaxFilter([In]short iDim);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(412), PreserveSig]
		short Oilify([In]short iDim);

		/// <summary>
		/// The result comes back from a VARIANT as an object. Its runtime type depends on what the
		/// component stores, so check it before casting.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(413), PreserveSig]
		[return: MarshalAs(UnmanagedType.Struct)]
		object ReadComment([In, MarshalAs(UnmanagedType.BStr)]string pszFile, [In]short iPage, [In]short iIndex);

		/// <summary>
		/// AnnGetPointCount returns an int. AnnGetPointX and AnnGetPointY return VARIANT-backed
		/// objects, and a SAFEARRAY inside such a VARIANT converts to a managed array.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(414), PreserveSig]
		int AnnGetPointCount([In, ComAliasName("StdType.OLE_HANDLE")]int hObject);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(415), PreserveSig]
		[return: MarshalAs(UnmanagedType.Struct)]
		object AnnGetPointX([In, ComAliasName("StdType.OLE_HANDLE")]int hObject);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(416), PreserveSig]
		[return: MarshalAs(UnmanagedType.Struct)]
		object AnnGetPointY([In, ComAliasName("StdType.OLE_HANDLE")]int hObject);

		/// <summary>
		/// AnnGetSelectCount returns a short, while AnnGetSelectList returns a VARIANT-backed
		/// object to be type-checked like the point lists.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(417), PreserveSig]
		short AnnGetSelectCount();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(418), PreserveSig]
		[return: MarshalAs(UnmanagedType.Struct)]
		object AnnGetSelectList();

		/// <summary>
		/// FastRotate takes a short angle, while Rotate takes an int angle, a resize flag and a
		/// fill colour.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(419), PreserveSig]
		short FastRotate([In]short iAngle);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(420), PreserveSig]
		short AnnMove([In]float dxOffset, [In]float dyOffset, [In]bool bSelected);

		/// <summary>
		/// uShape is a short. The second argument is a handle passed as an int and named for a
		/// background image.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(421), PreserveSig]
		short DrawShape([In]short uShape, [In, ComAliasName("StdType.OLE_HANDLE")]int BackgroundImage);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(422), PreserveSig]
		short DrawText([In, MarshalAs(UnmanagedType.BStr)]string szText, [In, ComAliasName("StdType.OLE_HANDLE")]int ForegroundImage);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(423), PreserveSig]
		short WindowLevel();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(424), PreserveSig]
		short GetMinMaxVal();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(425), PreserveSig]
		short GetMinMaxBits();

		/// <summary>
		/// AnnLock and AnnUnlock each take a handle and a key string. AnnGetLocked reports the
		/// state as a bool.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(426), PreserveSig]
		short AnnLock([In, ComAliasName("StdType.OLE_HANDLE")]int hObject,
			[In, MarshalAs(UnmanagedType.BStr)]string pszKey, [In]bool fSelected);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(427), PreserveSig]
		short AnnUnlock([In, ComAliasName("StdType.OLE_HANDLE")]int hObject,
			[In, MarshalAs(UnmanagedType.BStr)]string pszKey);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(428), PreserveSig]
		bool AnnGetLocked([In, ComAliasName("StdType.OLE_HANDLE")]int hObject);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(429), PreserveSig]
		short AnnUnrealize([In, ComAliasName("StdType.OLE_HANDLE")]int hObject, [In]bool fSelected);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(430), PreserveSig]
		short AnnSaveTag([In]bool fWangMode, [In]bool fSelected);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(431), PreserveSig]
		short AnnSetHyperlinkString([In, ComAliasName("StdType.OLE_HANDLE")]int hObject,
			[In]short uType, [In, MarshalAs(UnmanagedType.BStr)]string pszHyperlink);

		/// <summary>
		/// AnnSetHyperlinkMsg takes five int parameters in fixed positions. AnnGetHyperlinkParam
		/// reads one back by a short iParamIndex.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(432), PreserveSig]
		short AnnSetHyperlinkMsg([In, ComAliasName("StdType.OLE_HANDLE")]int hObject,
			[In]short uType, [In]int lParam1, [In]int lParam2, [In]int lParam3, [In]int lParam4, [In]int lParam5);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(433), PreserveSig]
		short AnnGetHyperlinkType([In, ComAliasName("StdType.OLE_HANDLE")]int hObject);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(434), PreserveSig]
		[return: MarshalAs(UnmanagedType.BStr)]
		string AnnGetHyperlinkString([In, ComAliasName("StdType.OLE_HANDLE")]int hObject);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(435), PreserveSig]
		int AnnGetHyperlinkParam([In, ComAliasName("StdType.OLE_HANDLE")]int hObject, [In]short iParamIndex);

		/// <summary>
		/// PreLoadFilters and IgnoreFilters pass their filter lists as a single BSTR each.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(436), PreserveSig]
		short PreLoadFilters([In]short iFixedFilters, [In]short iCachedFilters, [In, MarshalAs(UnmanagedType.BStr)]string pszFilters);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(437), PreserveSig]
		short IgnoreFilters([In, MarshalAs(UnmanagedType.BStr)]string pszFilters);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(438), PreserveSig]
		short ZoomIn();

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(439), PreserveSig]
		short TwainCloseSession([In, ComAliasName("StdType.OLE_HANDLE")]int hWnd);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(440), PreserveSig]
		short ShowPanWin([In]bool bShow);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(441), PreserveSig]
		short DeletePage([In, MarshalAs(UnmanagedType.BStr)]string pszName, [In]short iPage);

		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(442), PreserveSig]
		short Picturize([In, MarshalAs(UnmanagedType.BStr)]string pszDirectory, [In]short iFlags,
			[In]float fCellWidth, [In]float fCellHeight);

		/// <summary>
		/// SpecialName get_ and set_ pairs sharing one DispId form an indexed dispatch property.
		/// The getter is invoked as a property-get and the setter as a property-put, with the index
		/// first and the new value last.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(444), PreserveSig]
		short get_RemapTable([In]short iIndex);
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(444), PreserveSig]
		void set_RemapTable([In]short iIndex, [In]short p1);

		/// <summary>
		/// HistogramTable holds int values per short index. The setter writes one slot at a time.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(445), PreserveSig]
		int get_HistogramTable([In]short iIndex);
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(445), PreserveSig]
		void set_HistogramTable([In]short iIndex, [In]int p1);

		/// <summary>
		/// UserPalette stores one 0x00BBGGRR OLE_COLOR per short index.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(446), PreserveSig]
		[return: ComAliasName("StdType.OLE_COLOR")]
		uint get_UserPalette([In]short iIndex);
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(446), PreserveSig]
		void set_UserPalette([In]short iIndex, [In, ComAliasName("StdType.OLE_COLOR")]uint p1);

		/// <summary>
		/// ColorPlanes stores an int handle per short index through the same get/put pair pattern.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(447), PreserveSig]
		[return: ComAliasName("StdType.OLE_HANDLE")]
		int get_ColorPlanes([In]short iIndex);
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(447), PreserveSig]
		void set_ColorPlanes([In]short iIndex, [In, ComAliasName("StdType.OLE_HANDLE")]int p1);

		/// <summary>
		/// InfoPCDRes has only a getter, so it is read-only through this interface.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(448), PreserveSig]
		bool get_InfoPCDRes([In]short iIndex);

		/// <summary>
		/// TwainSourceList returns one BSTR per index as a managed string, and it is read-only
		/// here.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(449), PreserveSig]
		[return: MarshalAs(UnmanagedType.BStr)]
		string get_TwainSourceList([In]short iIndex);

		/// <summary>
		/// PolygonX and PolygonY are set per vertex index. SetRgnPolygon reads no coordinates from
		/// its own arguments.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(450), PreserveSig]
		float get_PolygonX([In]short iIndex);
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(450), PreserveSig]
		void set_PolygonX([In]short iIndex, [In]float p1);

		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(451), PreserveSig]
		float get_PolygonY([In]short iIndex);
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(451), PreserveSig]
		void set_PolygonY([In]short iIndex, [In]float p1);

		/// <summary>
		/// AnimationPalette stores OLE_COLOR entries per short index, like UserPalette.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(452), PreserveSig]
		[return: ComAliasName("StdType.OLE_COLOR")]
		uint get_AnimationPalette([In]short iIndex);
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(452), PreserveSig]
		void set_AnimationPalette([In]short iIndex, [In, ComAliasName("StdType.OLE_COLOR")]uint p1);

		/// <summary>
		/// DimensionWidth and DimensionHeight are read-only float values per short index.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(453), PreserveSig]
		float get_DimensionWidth([In]short iIndex);

		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(454), PreserveSig]
		float get_DimensionHeight([In]short iIndex);

		/// <summary>
		/// Comment values travel as VARIANTs in both directions, so the setter accepts any object
		/// the marshaller can convert.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(455), PreserveSig]
		[return: MarshalAs(UnmanagedType.Struct)]
		object get_Comment([In]short iIndex);
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(455), PreserveSig]
		void set_Comment([In]short iIndex, [In, MarshalAs(UnmanagedType.Struct)]object p1);

		/// <summary>
		/// Pixel is indexed by two float coordinates, and the setter's colour is its third
		/// argument. For example, set_Pixel(5, 7, 0x0000FF00) writes pure green in the 0x00BBGGRR
		/// layout.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(456), PreserveSig]
		[return: ComAliasName("StdType.OLE_COLOR")]
		uint get_Pixel([In]float x, [In]float y);
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(456), PreserveSig]
		void set_Pixel([In]float x, [In]float y, [In, ComAliasName("StdType.OLE_COLOR")]uint p2);

		/// <summary>
		/// LevelLUT is the only indexed property here with an int index. An index such as 65535
		/// fits in an int but exceeds a short's 32767.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(457), PreserveSig]
		[return: ComAliasName("StdType.OLE_COLOR")]
		uint get_LevelLUT([In]int iIndex);
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(457), PreserveSig]
		void set_LevelLUT([In]int iIndex, [In, ComAliasName("StdType.OLE_COLOR")]uint p1);

		/// <summary>
		/// AnnEnumerate takes a starting handle and a short flag word and returns a short.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall),
			DispId(459), PreserveSig]
		short AnnEnumerate([In, ComAliasName("StdType.OLE_HANDLE")]int hObject, [In]short iFlags);

		/// <summary>
		/// SaveResolutionWidth and SaveResolutionHeight are float values per short index, each with
		/// its own getter and setter sharing one DispId.
		/// </summary>
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(466), PreserveSig]
		float get_SaveResolutionWidth([In]short iIndex);
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(466), PreserveSig]
		void set_SaveResolutionWidth([In]short iIndex, [In]float p1);

		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(467), PreserveSig]
		float get_SaveResolutionHeight([In]short iIndex);
		[MethodImplAttribute(MethodImplOptions.InternalCall), SpecialName,
			DispId(467), PreserveSig]
		void set_SaveResolutionHeight([In]short iIndex, [In]float p1);
	}
}
