// Stand-in für das PDF-XChange Editor SDK (Namensraum PDFXEdit): die Schnittstellen, Aufzählungen und Strukturen, die das Programm nutzt.
namespace PDFXEdit
{
    public enum CabDataTypeID { eCab_Null, eCab_Object, eCab_Array, eCab_String, eCab_Int, eCab_Bool }
    public enum PXC_FormFieldType { FFT_Unknown = -1, FFT_PushButton, FFT_CheckBox, FFT_RadioButton, FFT_Text, FFT_ComboBox, FFT_ListBox, FFT_Signature }
    public enum PXC_PagesLayout { PXC_PAGELAYOUT_SinglePage, PXC_PAGELAYOUT_Continuous }
    public enum UI_EVENT_CODES { UI_CODE_KEY = 1 }

    public struct PXC_Rect { public double left, bottom, right, top; }
    public struct PXC_Matrix { public double a, b, c, d, e, f; }
    public struct tagRECT { public int left, top, right, bottom; }

    /// <summary>
    /// These interfaces carry only the members the program uses; the SDK's COM interfaces of the
    /// same names declare many more.
    /// </summary>
    public interface IPXV_Inst
    {
        void Init(object pCtx, string pLicKey, object pUserSettingsSrc, object pHistorySrc, object pHistoryThumbsSrc, int nFlags, object pReserved);
        int Str2ID(string name, bool bAddIfNotExist);
        IOperation CreateOp(int nID);
        object GetExtension(string name);
        void Shutdown(uint nFlags);
    }

    public interface IOperation
    {
        ICab Params { get; }
        void Do(uint nFlags = 0);
        void ShowSetupUI(uint hWndParent, uint nFlags);
    }

    public interface ICab { ICabNode Root { get; } }

    public interface ICabNode
    {
        ICabNode this[string name] { get; }
        ICabNode Add(CabDataTypeID type);
        object v { get; set; }
        void Copy(ICabNode src);
    }

    public interface IAUX_Inst
    {
        IMathHelper MathHelper { get; }
        ICab CreateEmptyCab();
    }

    public interface IMathHelper
    {
        PXC_Matrix Matrix_RectToRect(ref PXC_Rect from, ref PXC_Rect to);
        PXC_Matrix Matrix_Translate(ref PXC_Matrix m, double x, double y);
    }

    public interface IPXV_Document
    {
        IPXC_Document CoreDoc { get; }
        IPXV_TextEditor ActiveTextEditor { get; }
        IPXV_DocInfoBar InfoBar { get; }
        void InvalidatePage(uint nPage, uint nFlags, object pInfo);
        void Close(uint nFlags);
    }

    public interface IPXV_DocInfoBar { bool Hidden { get; set; } }

    public interface IPXC_Document
    {
        IPXC_Pages Pages { get; }
        IPXC_AcroForm AcroForm { get; }
        IPXC_Image AddImageFromFile(string path, uint nFlags, uint nIndex);
        IPXC_ContentCreator CreateContentCreator();
    }

    public interface IPXC_Pages
    {
        IPXC_Page this[uint index] { get; }
        uint Count { get; }
    }

    public interface IPXC_Page
    {
        void GetDimension(out double width, out double height);
        void PlaceContent(IPXC_Content content, uint nFlags);
    }

    public interface IPXC_Image
    {
        uint Width { get; }
        uint Height { get; }
    }

    public interface IPXC_Content { }

    public interface IPXC_ContentCreator
    {
        void ConcatCS(ref PXC_Matrix m);
        void PlaceImage(IPXC_Image image);
        IPXC_Content Detach();
    }

    public interface IPXC_AcroForm
    {
        uint FieldsCount { get; }
        IPXC_FormField get_Field(uint index);
        IPXC_FormField GetFieldByName(string fullName);
    }

    public interface IPXC_FormField
    {
        PXC_FormFieldType Type { get; }
        string FullName { get; }
        string PartialName { get; }
        string GetValueText();
        uint GetMaxLen();
        uint WidgetsCount { get; }
        IPXC_Annotation get_Widget(uint index);
        bool IsWidgetChecked(uint index);
        void CheckWidget(uint index, bool check);
        void Reset();
    }

    public interface IPXC_Annotation
    {
        string OnValue { get; }
        IPXC_FormField Field { get; }
    }

    public interface IPXV_TextEditor
    {
        IUIX_Edit EditCtl { get; }
        IPXC_Annotation Annot { get; }
        void Stop(bool bCancel);
    }

    public interface IUIX_Edit
    {
        string Text { get; set; }
        bool Multiline { get; }
        IUIX_Obj Obj { get; }
    }

    public interface IUIX_Obj
    {
        void PushImpl(IUIX_ObjImpl impl, bool b);
        void PopImpl(IUIX_ObjImpl impl);
        tagRECT Rect { get; }
        void SetInputFocus(bool bIgnoreVisibility);
    }

    /// <summary>Vom Programm implementiert (PdfFormAutofiller).</summary>
    public interface IUIX_ObjImpl
    {
        IUIX_Obj Obj { get; }
        void OnPreEvent(IUIX_Obj pSender, IUIX_Event pEvent);
        void OnEvent(IUIX_Obj pSender, IUIX_Event pEvent);
        void OnPostEvent(IUIX_Obj pSender, IUIX_Event pEvent);
    }

    public interface IUIX_Event
    {
        int Code { get; }
        int Param1 { get; }
        bool Handled { get; set; }
    }

    public interface IEvent
    {
        bool Handled { get; set; }
        int Result { get; set; }
    }
}
