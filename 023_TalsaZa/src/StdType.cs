namespace StdType
{
	/// <summary>
	/// The OLE picture and font types that _DLead and the wrapper name. They carry no members here:
	/// the code only passes them between the control and AxHost's picture and font converters.
	/// </summary>
	public interface IPictureDisp
	{
	}

	public interface IFontDisp
	{
	}
}
