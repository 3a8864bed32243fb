namespace AxTalsaZa
{
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using TalsaZa;
using StdType;

public partial class AxLEAD : AxHost
{
///<summary>
///	remarks:
///	Occurs when the user clicks the left mouse button on the expanded image</summary>
///
public event EventHandler ClickEvent
{
	// MethodImplOptions.Synchronized on an instance accessor locks the whole control instance, so
	// every add and remove on this control is serialized against the others and against any code
	// that locks this instance. Adding and removing handlers from several threads therefore cannot
	// lose a handler, but a long lock held elsewhere on the control will block subscription.
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ a += value; }
	// The remove accessor takes the same instance lock as add. Removing a handler that was never
	// added leaves the list unchanged and does not throw, because delegate subtraction of a
	// missing delegate is a no-op.
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ a -= value; }
}


///<summary>
///	remarks:
///	Occurs when you double-click the mouse button on the expanded image window</summary>
///
public event EventHandler DblClick
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ b += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ b -= value; }
}


///<summary>
///	remarks:
///	Occurs when the user presses a key while focus is anywhere in the expanded image window</summary>
///
public event _DLeadEvents_KeyDownEventHandler KeyDownEvent
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ c += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ c -= value; }
}


///<summary>
///	remarks:
///	The KeyPress event procedure is used to recognize standard ASCII keystrokes.</summary>
///
public event _DLeadEvents_KeyPressEventHandler KeyPressEvent
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ d += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ d -= value; }
}


///<summary>
///	remarks:
///	Occurs when the user releases a key while an expanded image window has focus</summary>
///
public event _DLeadEvents_KeyUpEventHandler KeyUpEvent
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ f += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ f -= value; }
}


///<summary>
///	remarks:
///	Occurs when the user presses a mouse button on the expanded image</summary>
///
public event _DLeadEvents_MouseDownEventHandler MouseDownEvent
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ g += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ g -= value; }
}


///<summary>
///	remarks:
///	Occurs when the user moves the mouse over the expanded image</summary>
///
public event _DLeadEvents_MouseMoveEventHandler MouseMoveEvent
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ h += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ h -= value; }
}


///<summary>
///	remarks:
///	Occurs when the user releases a mouse button over the expanded image</summary>
///
public event _DLeadEvents_MouseUpEventHandler MouseUpEvent
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ i += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ i -= value; }
}


///<summary>
///	remarks:
///	Occurs when the ready state changes</summary>
///
public event _DLeadEvents_ReadyStateChangeEventHandler ReadyStateChange
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ j += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ j -= value; }
}


///<summary>
///	remarks:
///	Occurs when the expanded image window must be redrawn.</summary>
///
public event EventHandler PaintEvent
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ k += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ k -= value; }
}


///<summary>
///	remarks:
///	The Resize event occurs when the expanded image window resizes.</summary>
///
public event EventHandler ResizeEvent
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ l += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ l -= value; }
}


///<summary>
///	remarks:
///	The Scroll event occurs when the expanded image window scrolls.</summary>
///
public event EventHandler Scroll
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ m += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ m -= value; }
}


///<summary>
///	remarks:
///	Occurs Whenever file operations updates their progress status.</summary>
///
public event _DLeadEvents_ProgressStatusEventHandler ProgressStatus
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ n += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ n -= value; }
}


///<summary>
///	remarks:
///	Occurs when a page is acquired from a TWAIN source.</summary>
///
public event EventHandler TwainPage
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ o += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ o -= value; }
}


///<summary>
///	remarks:
///	Occurs when the expanded image window changes after an image has been loaded.</summary>
///
public event EventHandler Change
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ p += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ p -= value; }
}


///<summary>
///	remarks:
///	Occurs when the image's region has changed. </summary>
///
public event EventHandler RgnChange
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ q += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ q -= value; }
}


///<summary>
///	remarks:
///	Occurs after an annotation has been created. </summary>
///
public event _DLeadEvents_AnnCreateEventHandler AnnCreate
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ r += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ r -= value; }
}


///<summary>
///	remarks:
///	Occurs after an annotation has been destroyed. </summary>
///
public event _DLeadEvents_AnnDestroyEventHandler AnnDestroy
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ s += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ s -= value; }
}


///<summary>
///	remarks:
///	Occurs every time an annotation is clicked.</summary>
///
public event _DLeadEvents_AnnClickedEventHandler AnnClicked
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ t += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ t -= value; }
}


///<summary>
///	remarks:
///	Occurs every time an annotation is drawn to the screen. </summary>
///
public event _DLeadEvents_AnnDrawnEventHandler AnnDrawn
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ u += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ u -= value; }
}


///<summary>
///	remarks:
///	Occurs when file operations load information from a file.</summary>
///
public event EventHandler LoadInfo
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ v += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ v -= value; }
}


///<summary>
///	remarks:
///	Occurs after the annotation has been changed.</summary>
///
public event _DLeadEvents_AnnChangeEventHandler AnnChange
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ w += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ w -= value; }
}


///<summary>
///	remarks:
///	Occurs after the current page has been changed.</summary>
///
public event EventHandler FilePage
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ z += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ z -= value; }
}


///<summary>
///	remarks:
///	Occurs whenever the animation frame has been changed.</summary>
///
public event _DLeadEvents_AnimateEventHandler Animate
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ aa += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ aa -= value; }
}


///<summary>
///	remarks:
///	Occurs whenever the control defines a new rubber band selection.</summary>
///
public event EventHandler RubberBand
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ ab += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ ab -= value; }
}


///<summary>
///	remarks:
///	Occurs after an annotation becomes current.</summary>
///
public event _DLeadEvents_AnnSelectEventHandler AnnSelect
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ ac += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ ac -= value; }
}


///<summary>
///	remarks:
///	Occurs whenever the control receives paint notification events. </summary>
///
public event _DLeadEvents_PaintNotificationEventHandler PaintNotification
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ ad += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ ad -= value; }
}


///<summary>
///	remarks:
///	Occurs after an annotation has been locked.</summary>
///
public event _DLeadEvents_AnnLockedEventHandler AnnLocked
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ ae += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ ae -= value; }
}


///<summary>
///	remarks:
///	Occurs after an annotation has been unlocked.</summary>
///
public event _DLeadEvents_AnnUnlockedEventHandler AnnUnlocked
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ af += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ af -= value; }
}


///<summary>
///	remarks:
///	Occurs when an annotation hyperlink is clicked.</summary>
///
public event _DLeadEvents_AnnHyperlinkEventHandler AnnHyperlink
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ ag += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ ag -= value; }
}


///<summary>
///	remarks:
///	Occurs when an annotation hyperlink menu should be shown.</summary>
///
public event _DLeadEvents_AnnHyperlinkMenuEventHandler AnnHyperlinkMenu
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ ah += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ ah -= value; }
}


///<summary>
///	remarks:
///	Occurs after a zoom operation has been completed.</summary>
///
public event _DLeadEvents_ZoomInDoneEventHandler ZoomInDone
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ ai += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ ai -= value; }
}


///<summary>
///	remarks:
///	Occurs for the pan window.</summary>
///
public event _DLeadEvents_PanWinEventHandler PanWin
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ aj += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ aj -= value; }
}


///<summary>
///	remarks:
///	Occurs when the user drops a file on the control.</summary>
///
public event _DLeadEvents_OLEDropFileEventHandler OLEDropFile
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ ak += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ ak -= value; }
}


///<summary>
///	remarks:
///	Occurs whenever a annotation is processed during an enumeration.</summary>
///
public event _DLeadEvents_AnnEnumerateEventHandler AnnEnumerateEvent
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	add
		{ al += value; }
	[MethodImpl(MethodImplOptions.Synchronized)]
	remove
		{ al -= value; }
}




///    
///<summary> 
///Get/Set the background color for the rectangle shown when 
///zoomed in.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (258),
	ComAliasName                         ("System.UInt32")
]
public virtual System.Drawing.Color PanWinRectColor
{
	// Like every property here, the getter checks for a loaded component before any interop call.
	// Without the check, a missing component would surface as a NullReferenceException instead of
	// an error that names the property and the kind of access.
	get
		{
		// The exception names the property and marks the access as a get, so callers can tell
		// which member failed while no component is loaded.
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinRectColor", AxHost.ActiveXInvokeKind.PropertyGet);
		// The component holds an OLE color, which is converted here. In OLE_COLOR the red channel
		// sits in the low byte, so 0x000000FF comes back as a Color with R = 255, G = 0, B = 0.
		return AxHost.GetColorFromOleColor(ocx.PanWinRectColor);
		}
	// The setter runs the same component check as the getter but reports PropertySet, so an error
	// during designer or startup code shows which direction failed.
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinRectColor", AxHost.ActiveXInvokeKind.PropertySet);
		// The reverse conversion packs the Color into the OLE layout before assignment, so a Color
		// with R = 0, G = 0, B = 255 is stored as 0x00FF0000. Passing a Color's ARGB integer
		// directly would swap the red and blue channels.
		ocx.PanWinRectColor = AxHost.GetOleColorFromColor(value);
		}
}



///    
///<summary> 
///Get/Set the title bar caption for the Pan window.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (259)
]
public virtual System.String PanWinTitle
{
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinTitle", AxHost.ActiveXInvokeKind.PropertyGet);
		return ocx.PanWinTitle;
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinTitle", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.PanWinTitle = value;
		}
}



///    
///<summary> 
///Get/Set a boolean value indicating if the pan window will have 
///a system menu.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (260)
]
public virtual System.Boolean PanWinSysMenu
{
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinSysMenu", AxHost.ActiveXInvokeKind.PropertyGet);
		return ocx.PanWinSysMenu;
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinSysMenu", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.PanWinSysMenu = value;
		}
}



///    
///<summary> 
///Get/Set a value indicating how the pan window will paint
///its palette.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (261)
]
public virtual System.Int16 PanWinPaintPalette
{
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinPaintPalette", AxHost.ActiveXInvokeKind.PropertyGet);
		return ocx.PanWinPaintPalette;
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinPaintPalette", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.PanWinPaintPalette = value;
		}
}



///    
///<summary> 
///Get/Set the bitonal scaling mode for the Pan window.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (262)
]
public virtual System.Int16 PanWinBitonalScaling
{
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinBitonalScaling", AxHost.ActiveXInvokeKind.PropertyGet);
		return ocx.PanWinBitonalScaling;
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinBitonalScaling", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.PanWinBitonalScaling = value;
		}
}



///    
///<summary> 
///Get/Set a value indicating the dithering mode the pan window 
///will paint with.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (263)
]
public virtual System.Int16 PanWinPaintDither
{
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinPaintDither", AxHost.ActiveXInvokeKind.PropertyGet);
		return ocx.PanWinPaintDither;
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinPaintDither", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.PanWinPaintDither = value;
		}
}



///    
///<summary> 
///Get/Set the icon of the pan window.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	ComAliasName                         ("StdType.IPictureDisp"),
	DispId                               (264)
]
public virtual System.Drawing.Image PanWinIcon
{
	// Pictures cross the COM boundary as IPictureDisp and are converted both ways. The Image the
	// caller gets is a managed wrapper produced by the conversion, not the component's own object.
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinIcon", AxHost.ActiveXInvokeKind.PropertyGet);
		return AxHost.GetPictureFromIPicture(ocx.PanWinIcon);
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinIcon", AxHost.ActiveXInvokeKind.PropertySet);
		// The converted picture is cast to the StdType interface that the component's property
		// expects, as declared by the ComAliasName attribute above.
		ocx.PanWinIcon = (StdType.IPictureDisp)AxHost.GetIPictureFromPicture(value);
		}
}



///    
///<summary> 
///Get/Set the pointer to be displayed when the mouse pointer
///is in the pan window.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (265)
]
public virtual System.Int16 PanWinPointer
{
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinPointer", AxHost.ActiveXInvokeKind.PropertyGet);
		return ocx.PanWinPointer;
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinPointer", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.PanWinPointer = value;
		}
}



///    
///<summary> 
///Get/Set the cursor to be displayed when the 
///mouse is in the pan window.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	ComAliasName                         ("StdType.IPictureDisp"),
	DispId                               (266)
]
public virtual System.Drawing.Image PanWinCursor
{
	// The cursor is exchanged as a picture through the same IPictureDisp conversion as the icon,
	// not as a Windows Forms Cursor.
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinCursor", AxHost.ActiveXInvokeKind.PropertyGet);
		return AxHost.GetPictureFromIPicture(ocx.PanWinCursor);
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("PanWinCursor", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.PanWinCursor = (StdType.IPictureDisp)AxHost.GetIPictureFromPicture(value);
		}
}



///    
///<summary> 
///Get/Set the total number of pages in the current file.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (267)
]
public virtual System.Int16 InfoTotalPages
{
	// This is Int16, so only -32768 through 32767 can be read or written; a wider page count
	// cannot be represented through this property.
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("InfoTotalPages", AxHost.ActiveXInvokeKind.PropertyGet);
		return ocx.InfoTotalPages;
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("InfoTotalPages", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.InfoTotalPages = value;
		}
}



///    
///<summary> 
///Get/Set the page number or index to save.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (268)
]
public virtual System.Int16 SavePage
{
	// The value is limited to the Int16 range, the same as the other paging properties.
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("SavePage", AxHost.ActiveXInvokeKind.PropertyGet);
		return ocx.SavePage;
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("SavePage", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.SavePage = value;
		}
}



///    
///<summary> 
///Get/Set the handle of the animation bitmap.
///</summary>
[
	Browsable                            (false),
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (269),
	ComAliasName                         ("System.Int32")
]
public virtual System.Int32 AnimationBitmap
{
	// Browsable(false) keeps this property out of the property grid. Its value is a raw Int32
	// handle passed through unchanged, so the control does no ownership or lifetime management for
	// it.
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("AnimationBitmap", AxHost.ActiveXInvokeKind.PropertyGet);
		return ocx.AnimationBitmap;
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("AnimationBitmap", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.AnimationBitmap = value;
		}
}



///    
///<summary> 
///Get/Set a boolean value indicating if the OLE control will 
///load the image that a user drops onto it. Possible values: 
///True or False.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (458)
]
public virtual System.Boolean OLEDropAutoLoad
{
	// Every property is marked DesignerSerializationVisibility.Hidden, so designer code never
	// writes these values. They exist only while a component is loaded and must be set at run
	// time.
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("OLEDropAutoLoad", AxHost.ActiveXInvokeKind.PropertyGet);
		return ocx.OLEDropAutoLoad;
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("OLEDropAutoLoad", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.OLEDropAutoLoad = value;
		}
}



///    
///<summary> 
///Get/Set the resolution used when saving WMF images.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (460)
]
public virtual System.Int32 WMFResolution
{
	// The value is passed through to the component as an Int32 with no range checking on this
	// side.
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("WMFResolution", AxHost.ActiveXInvokeKind.PropertyGet);
		return ocx.WMFResolution;
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("WMFResolution", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.WMFResolution = value;
		}
}



///    
///<summary> 
///Get/Set a value indicating the horizontal resolution of the image.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (461)
]
public virtual System.Int32 InfoXRes
{
	// The getter and setter forward the value unchanged; any validation of resolution values is
	// left to the component.
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("InfoXRes", AxHost.ActiveXInvokeKind.PropertyGet);
		return ocx.InfoXRes;
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("InfoXRes", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.InfoXRes = value;
		}
}



///    
///<summary> 
///Get/Set a value indicating the vertical resolution of the image.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (462)
]
public virtual System.Int32 InfoYRes
{
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("InfoYRes", AxHost.ActiveXInvokeKind.PropertyGet);
		return ocx.InfoYRes;
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("InfoYRes", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.InfoYRes = value;
		}
}



///    
///<summary> 
///Get/Set a boolean value indicating whether or not to use a 
///reference bitmap.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (463)
]
public virtual System.Boolean RefBitmap
{
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("RefBitmap", AxHost.ActiveXInvokeKind.PropertyGet);
		return ocx.RefBitmap;
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("RefBitmap", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.RefBitmap = value;
		}
}



///    
///<summary> 
///Get/Set a boolean value indicating the use of a window level bitmap.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (464)
]
public virtual System.Boolean WindowLevelBitmap
{
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("WindowLevelBitmap", AxHost.ActiveXInvokeKind.PropertyGet);
		return ocx.WindowLevelBitmap;
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("WindowLevelBitmap", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.WindowLevelBitmap = value;
		}
}



///    
///<summary> 
///Get/Set the number of resolutions to save.
///</summary>
[
	DesignerSerializationVisibility      (DesignerSerializationVisibility.Hidden),
	DispId                               (465)
]
public virtual System.Int16 SaveResolutionCount
{
	// The value is limited to the Int16 range and is forwarded without checking.
	get
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("SaveResolutionCount", AxHost.ActiveXInvokeKind.PropertyGet);
		return ocx.SaveResolutionCount;
		}
	set
		{
		if (ocx == null)
			throw new AxHost.InvalidActiveXStateException("SaveResolutionCount", AxHost.ActiveXInvokeKind.PropertySet);
		ocx.SaveResolutionCount = value;
		}
}
/// <summary>
/// Indexed members are plain get_ and set_ methods because C# cannot declare a named indexed
/// property. The index is an Int16 and is passed to the component unchecked.
/// </summary>
public virtual System.Single get_PolygonY(System.Int16 iIndex)
{
	// Unlike the properties above, the indexed accessors throw the parameterless
	// InvalidActiveXStateException, so the error carries no member name.
	if (ocx == null)
		throw new AxHost.InvalidActiveXStateException();
	// The component's return value is cast explicitly to Single to match the declared return type.
	System.Single retVal = (System.Single)ocx.get_PolygonY(iIndex);
	return retVal;
}

/// <summary>
/// The parameter param0 is the new value stored at iIndex; the index is forwarded without any
/// bounds check here.
/// </summary>
public virtual void set_PolygonY(System.Int16 iIndex, System.Single param0)
{
	if (ocx == null)
		throw new AxHost.InvalidActiveXStateException();
	ocx.set_PolygonY(iIndex, param0);
}

/// <summary>
/// Palette entries come back as OLE colors, so this method returns a Color rather than a raw
/// number.
/// </summary>
public virtual System.Drawing.Color get_AnimationPalette(System.Int16 iIndex)
{
	if (ocx == null)
		throw new AxHost.InvalidActiveXStateException();
	// The component's value is cast to uint before conversion because GetColorFromOleColor takes
	// an unsigned OLE color. An entry of 0x0000FF00 becomes a Color with G = 255.
	uint retVal = (uint)ocx.get_AnimationPalette(iIndex);
	// The same conversion as PanWinRectColor is used here, so the channel order of palette entries
	// matches the other color members.
	return AxHost.GetColorFromOleColor(retVal);
}

}

}
