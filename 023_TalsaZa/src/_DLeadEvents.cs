/*
 * A sink reaches the control object when AxHost's ConnectionPointCookie casts it to this interface
 * and hands it to the control's Advise; Disconnect later passes null to Advise in its place, so a
 * cookie must be built only with a sink of this type or the cast throws.
 */
namespace TalsaZa
{
	/// <summary>
	/// The control's event interface: the wrapper's AxLEADEventMulticaster implements it, and the
	/// control calls it for each event it raises.
	/// </summary>
	public interface _DLeadEvents
	{
		void Click();
		void DblClick();
		/// <summary>
		/// keyCode is passed by reference, here and in KeyPress and KeyUp, so a value a handler
		/// assigns lands in the caller's variable, while shift arrives by value only.
		/// </summary>
		void KeyDown(ref short keyCode, short shift);
		void KeyPress(ref short keyAscii);
		void KeyUp(ref short keyCode, short shift);
		void MouseDown(short button, short shift, int x, int y);
		void MouseMove(short button, short shift, int x, int y);
		void MouseUp(short button, short shift, int x, int y);
		void ReadyStateChange(int readyState);
		void Paint();
		void Resize();
		void Scroll();
		void ProgressStatus(short iPercent);
		void TwainPage();
		void Change();
		void RgnChange();
		void AnnCreate(int hObject);
		void AnnDestroy(int hObject);
		void AnnClicked(int hObject);
		void AnnDrawn(int hObject);
		void LoadInfo();
		void AnnChange(int hObject);
		void FilePage();
		void Animate(bool bEnable);
		void RubberBand();
		void AnnSelect(object aObjects, short uCount);
		void PaintNotification(short uPass, short uType);
		void AnnLocked(int hObject);
		void AnnUnlocked(int hObject);
		void AnnHyperlink(int hObject, short iParamCount, int lParam1, int lParam2, int lParam3, int lParam4, int lParam5);
		void AnnHyperlinkMenu(object aObjects, short uCount);
		void ZoomInDone(int x, int y);
		void PanWin(int hPanWin, short iFlag);
		void OLEDropFile(string pszName);
		void AnnEnumerate(int hObject);
	}
}
