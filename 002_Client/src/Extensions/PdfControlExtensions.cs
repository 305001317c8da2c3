/*
 * Extension methods for the PDF viewer control that place images on pages, open documents from
 * streams, print, and read, write, export, import and clear AcroForm field values. Most form
 * helpers walk the document's field list by index and key their results by full field name,
 * keeping only the first field seen for a name. Writing text values, printing, exporting and
 * importing all use named operations: an ID is looked up from a string, an operation is created,
 * its Input and Options nodes are filled, and Do runs it. SetFieldContentsDictionary redraws every
 * page afterwards through RedrawAllPages. The FDF pair moves data through in-memory streams
 * wrapped in ComStreamWrapper.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using AxPDFXEdit;
using Client.Helper;
using PDFXEdit;

namespace Client.Extensions {
    public static class PdfControlExtensions {
        private const double MM_PER_INCH = 25.4; // millimeters per inch (international dimension standard)
        private const double PDF_DISPLAY_DPI = 72.0; // DTP point here
        /// <summary>
        /// Draws the image file onto the given page inside a box of widthMm by heightMm. The image
        /// keeps its aspect ratio and is centred in the box, and the sign of each offset chooses
        /// which page edge it is measured from.
        /// </summary>
        public static void InsertImage(this AxPXV_Control pdfControl, uint page, string filePath, double xMm, double yMm, double widthMm, double heightMm)
        {
            var core = pdfControl.Doc.CoreDoc;

            core.Pages[page].GetDimension(out var pwidth, out var pheight);
            var image = core.AddImageFromFile(filePath, 0, 0);

            var aspectRatio = (double)image.Width / image.Height;
            // The fitted size is the largest that fits the box at the image's pixel ratio.
            // Example: a 200x100 image in a 50x50 mm box gives ratio 2, actualWidth = min(50, 100)
            // = 50 and actualHeight = min(50, 25) = 25, leaving 12.5 mm of padding above and
            // below.
            var actualWidth = Math.Min(widthMm, heightMm * aspectRatio);
            var actualHeight = Math.Min(heightMm, actualWidth / aspectRatio);

            var aux = (IAUX_Inst)((IPXV_Inst) pdfControl.Inst).GetExtension(@"AUX");

            // rcImage is the fitted size in points anchored at the origin. rcUnit is the unit
            // square into which PDF paints an image by default, so the matrix from one to the
            // other scales the image to rcImage.
            var rcImage = new PXC_Rect { left = 0.0, bottom = 0.0, right = MmToPdfDisplayPixels(actualWidth), top = MmToPdfDisplayPixels(actualHeight) };
            var rcUnit = new PXC_Rect { left = 0.0, bottom = 0.0, right = 1.0, top = 1.0 };

            var content = core.CreateContentCreator();
            var cs = aux.MathHelper.Matrix_RectToRect(ref rcUnit, ref rcImage);
            // With xMm >= 0 the image's left edge sits xMm plus half the unused box width from x =
            // 0. With a negative xMm its right edge lands at pwidth minus (-xMm + padding), so -10
            // with no padding puts the right edge about 28.35 points inside pwidth.
            var x = 
                xMm >= 0 // from left
                    ? MmToPdfDisplayPixels(xMm + (widthMm - actualWidth) / 2)
                    : pwidth - MmToPdfDisplayPixels(actualWidth - xMm + (widthMm - actualWidth) / 2); // from right
            // With yMm >= 0 the arithmetic puts the image's top edge at pheight minus (yMm + half
            // the unused box height) in points. With a negative yMm its bottom edge sits -yMm plus
            // that padding above y = 0.
            var y =
                yMm >= 0 // from bottom
                    ? pheight - MmToPdfDisplayPixels(yMm + actualHeight + (heightMm - actualHeight) / 2)
                    : MmToPdfDisplayPixels(-yMm + (heightMm - actualHeight) / 2); // from top
            // x and y shift the scaled unit square, so they give the point where rcImage's left
            // and bottom corner ends up on the page.
            cs = aux.MathHelper.Matrix_Translate(ref cs, x, y);

            // The matrix is set on the content creator before PlaceImage so the image is drawn
            // through it; Detach then hands the finished content to the page.
            content.ConcatCS(ref cs);
            content.PlaceImage(image);
            core.Pages[page].PlaceContent(content.Detach(), 0);
        }

        /// <summary>
        /// A null stream is ignored; otherwise it is handed to OpenDocFrom inside a
        /// ComStreamWrapper.
        /// </summary>
        public static void OpenFromStream(this AxPXV_Control pdfControl, Stream srcStream) {
            if (srcStream != null) pdfControl.OpenDocFrom(new ComStreamWrapper(srcStream));
        }

        /// <summary>
        /// Bit values for the Mask option of the fields.modify operation;
        /// SetFieldContentsDictionary sets only OpModifyField_Value (1 &lt;&lt; 8 = 256).
        /// </summary>
        [Flags]
        private enum PXV_OpModifyFieldMaskFlags {
            OpModifyField_MaxLen = 1 << 3,
            OpModifyField_TopIndex = 1 << 4,
            OpModifyField_OptList = 1 << 6,
            OpModifyField_RichValue = 1 << 7,
            OpModifyField_Value = 1 << 8,
            OpModifyField_DefValue = 1 << 9,
            OpModifyField_DateTimeValue = 1 << 10,
            OpModifyField_SelectedIndices = 1 << 11,
            OpModifyField_FlagsMask = 0xfff
        }

        /// <summary>
        /// Runs the print-pages operation on the whole document, with an optional setup dialog. It
        /// returns false when the dialog or the print run fails with the specific HRESULT checked
        /// below, and rethrows any other COM error.
        /// </summary>
        public static bool PrintAll(this AxPXV_Control pdfControl, bool showUi, ref ICab? options) {
            var inst = (IPXV_Inst) pdfControl.Inst;
            var id = inst.Str2ID(@"op.document.printPages", false);
            var op = inst.CreateOp(id);
            ((ICabNode)(op.Params.Root[@"Input"].Add(CabDataTypeID.eCab_Object))).v = pdfControl.Doc;

            // Options the caller passes are copied into the operation before the dialog opens, so
            // the dialog starts from them.
            if (options != null) {
                op.Params.Root[@"Options"].Copy(options.Root);
            }

            if (showUi) {
                try {
                    // The owning form's handle parents the dialog, or zero when there is no form;
                    // the handle is narrowed through int to uint.
                    op.ShowSetupUI((uint)(int)(pdfControl.FindForm()?.Handle ?? IntPtr.Zero), 0);
                } catch (COMException e) {
                    // This HRESULT from the setup dialog returns false before any options are
                    // handed back or printing starts.
                    if (e.HResult == unchecked((int) 0x800704C7)) return false;
                    throw;
                }
            }

            // When the caller passed no options, a new cab receives the operation's Options as
            // they stand after the setup step and is returned through the ref parameter, so the
            // next call can reuse it.
            if (options == null) {
                var aux = (IAUX_Inst)inst.GetExtension(@"AUX");
                options = aux.CreateEmptyCab();
                options.Root.Copy(op.Params.Root[@"Options"]);
            }

            try {
                op.Do(0);
            } catch (COMException e) {
                // If Do fails with this HRESULT the method returns false, but options created just
                // above stay assigned for the caller.
                if (e.HResult == unchecked((int) 0x80004005)) return false;
                throw;
            }

            return true;
        }

        /// <summary>
        /// Maps each requested name to the character count its field allows. Text fields report
        /// MaxLen, and 0 (no limit) becomes int.MaxValue; check boxes and radio buttons always get
        /// int.MaxValue. A missing field has a null Type, falls to the default branch and is left
        /// out, as are other field types; a name given twice just rewrites its entry.
        /// </summary>
        public static Dictionary<string, uint> GetReplaceableFieldLengths(this AxPXV_Control pdfControl, string[] fieldNames) {
            var acroForm = pdfControl.Doc.CoreDoc.AcroForm;
            Dictionary<string, uint> dict = new Dictionary<string, uint>();
            foreach (var fieldName in fieldNames) {
                var formField = acroForm.GetFieldByName(fieldName);

                uint maxLen = 0;
                switch (formField?.Type) {
                    case PXC_FormFieldType.FFT_CheckBox:
                    case PXC_FormFieldType.FFT_RadioButton:
                        break;

                    case PXC_FormFieldType.FFT_Text:
                        maxLen = formField.GetMaxLen();
                        break;

                    default:
                        continue;
                }

                dict[fieldName] = maxLen > 0 ? maxLen : int.MaxValue;
            }
            return dict;
        }

        /// <summary>
        /// Get dictionary with name and contents of form fields
        /// </summary>
        /// <returns></returns>
        public static Dictionary<string, string> GetReplaceableFieldContents(this AxPXV_Control pdfControl, string[] keywords) {
            // A check box or radio button yields the on-value of its first checked widget, or an
            // empty string when none is checked. Text fields yield their value text, and other
            // types are skipped. Each keyword is a regular expression tested case-insensitively,
            // and a field is kept if any keyword matches, so an empty keyword array gives an empty
            // result.
            var core = pdfControl.Doc.CoreDoc;
            var acroform = core.AcroForm;

            var dict = new Dictionary<string, string>();

            for (uint i = 0; i < acroform.FieldsCount; i++) {
                var formField = acroform.get_Field(i);

                var text = string.Empty;
                switch (formField.Type) {
                    case PXC_FormFieldType.FFT_CheckBox:
                    case PXC_FormFieldType.FFT_RadioButton:
                        for (uint wi = 0; wi < formField.WidgetsCount; wi++) {
                            if (formField.IsWidgetChecked(wi)) {
                                text = formField.get_Widget(wi).OnValue;
                                break;
                            }
                        }
                        break;
                    case PXC_FormFieldType.FFT_Text:
                        text = formField.GetValueText();
                        break;
                    default:
                        continue;
                }

                // The duplicate check sees only fields already kept, so a later field with the
                // same full name is still tested when an earlier one failed the keywords. Example:
                // keyword "^x" keeps a field whose text is "X-Ray".
                if (dict.ContainsKey(formField.FullName)) continue; // there is more than one key for field...
                if (!keywords.Any(s => Regex.IsMatch(text, s, RegexOptions.IgnoreCase))) continue;

                dict.Add(formField.FullName, text);
            }

            return dict;
        }

        /// <summary>
        /// Get dictionary with name and contents of form fields
        /// </summary>
        /// <returns></returns>
        public static Dictionary<string, string> GetFieldContentsDictionary(this AxPXV_Control pdfControl) {
            // Walks the fields like GetReplaceableFieldContents but without keyword filtering.
            // Here an unchecked check box or radio button stores null rather than an empty string,
            // and the first field seen for each full name wins.
            var acroform = pdfControl.Doc.CoreDoc.AcroForm;

            var fieldContents = new Dictionary<string, string>();

            for (uint i = 0; i < acroform.FieldsCount; i++) {
                var formField = acroform.get_Field(i);

                string? text = null;
                switch (formField.Type) {
                    case PXC_FormFieldType.FFT_CheckBox:
                    case PXC_FormFieldType.FFT_RadioButton:
                        for (uint wi = 0; wi < formField.WidgetsCount; wi++) {
                            if (formField.IsWidgetChecked(wi)) {
                                text = formField.get_Widget(wi).OnValue;
                                break;
                            }
                        }
                        break;
                    case PXC_FormFieldType.FFT_Text:
                        text = formField.GetValueText();
                        break;
                    default:
                        continue;
                }

                if (fieldContents.ContainsKey(formField.FullName)) continue; // there is more than one field with the same name
                fieldContents.Add(formField.FullName, text);
            }

            return fieldContents;
        }

        /// <summary>
        /// Writes values by full field name. Names with no field are skipped, and types other than
        /// text, check box and radio button are left alone. All pages are redrawn once at the end.
        /// </summary>
        public static void SetFieldContentsDictionary(this AxPXV_Control pdfControl, IReadOnlyDictionary<string, string> fieldContents) {
            var acroform = pdfControl.Doc.CoreDoc.AcroForm;

            foreach (var content in fieldContents) {
                var formField = acroform.GetFieldByName(content.Key);
                if (formField is null) continue;
                switch (formField.Type) {
                    case PXC_FormFieldType.FFT_CheckBox:
                    case PXC_FormFieldType.FFT_RadioButton:
                        // Each widget is checked exactly when its on-value equals the given value,
                        // so a value matching no widget unchecks all of them.
                        for (uint wi = 0; wi < formField.WidgetsCount; wi++) {
                            formField.CheckWidget(wi, formField.get_Widget(wi).OnValue == content.Value);
                        }
                        break;

                    case PXC_FormFieldType.FFT_Text: {
                        // Text values go through the fields.modify operation, with one operation
                        // created and run for each text field.
                        var inst = (IPXV_Inst)pdfControl.Inst;
                        var id = inst.Str2ID(@"op.fields.modify", false);
                        var op = inst.CreateOp(id);
                        var opt = op.Params.Root[@"Options"];
                        var input = (ICabNode)op.Params.Root[@"Input"].Add(CabDataTypeID.eCab_Object);
                        input.v = formField;
                            
                        var maskNode = (ICabNode) opt[@"Mask"];
                        // Only the Value bit (256) is set in Mask, so Value is the only property
                        // this operation is told to change.
                        maskNode.v = (int)PXV_OpModifyFieldMaskFlags.OpModifyField_Value;

                        var valueNode = (ICabNode) opt[@"Value"][@"Value"];
                        valueNode.v = content.Value;

                        op.Do(0);
                        break;
                    }
                }
            }
            pdfControl.RedrawAllPages();
        }

        /// <summary>
        /// Gets a Dictionary of string keys and boolean values. A key is the name of a form field.
        /// The value indicates, whether the form field is a text field (true) or a tickbox or similar (false)
        /// </summary>
        /// <returns>A Dictionary of string keys and boolean values</returns>
        public static Dictionary<string, bool> GetFieldIsTextFieldDict(this AxPXV_Control pdfControl) {
            // Maps every full field name to whether its field is a text field; when names repeat,
            // the first field's type decides.
            var acroform = pdfControl.Doc.CoreDoc.AcroForm;
            var isTextFieldDict = new Dictionary<string, bool>();

            for (uint i = 0; i < acroform.FieldsCount; i++) {
                var field = acroform.get_Field(i);
                if (isTextFieldDict.ContainsKey(field.FullName)) continue;
                isTextFieldDict[field.FullName] = field.Type == PXC_FormFieldType.FFT_Text;
            }

            return isTextFieldDict;
        }

        /// <summary>
        /// Exports all fields as FDF, empty ones included, into a memory stream. The bytes are
        /// taken after Do completes, while the stream is still open; SetFieldContentsFdf reads the
        /// same format back.
        /// </summary>
        public static byte[] GetFieldContentsFdf(this AxPXV_Control pdfControl) {
            var inst = (IPXV_Inst)pdfControl.Inst;
            var id = inst.Str2ID(@"op.document.exportCommentsAndFields", false);
            var op = inst.CreateOp(id);
            var cab = op.Params.Root[@"Options"];
            ((ICabNode)op.Params.Root[@"Input"]).v = pdfControl.Doc;
            ((ICabNode)cab[@"ExportFields"]).v = true;
            ((ICabNode)cab[@"IncludeEmptyFields"]).v = true;
            ((ICabNode)cab[@"AllFields"]).v = true;
            ((ICabNode)cab[@"Format"]).v = @"FDF";

            using (var stream = new MemoryStream()) {
                ((ICabNode)cab[@"DestFile"]).v = new ComStreamWrapper(stream);
                op.Do(0);
                return stream.ToArray();
            }
        }

        /// <summary>
        /// Imports FDF bytes, such as the output of GetFieldContentsFdf, into the control's
        /// document; the memory stream stays open until Do returns.
        /// </summary>
        public static void SetFieldContentsFdf(this AxPXV_Control pdfControl, byte[] data) {
            var inst = (IPXV_Inst)pdfControl.Inst;
            var id = inst.Str2ID(@"op.document.importCommentsAndFields", false);

            var op = inst.CreateOp(id);
            var cab = op.Params.Root[@"Options"];
            ((ICabNode)op.Params.Root[@"Input"]).v = pdfControl.Doc;
            using (var stream = new MemoryStream(data)) {
                ((ICabNode)cab[@"SrcFile"]).v = new ComStreamWrapper(stream);
                op.Do(0);
            }
        }

        /// <summary>
        /// Resets every field except those whose full name appears exactly, case-sensitively, in
        /// fieldNamesNotToClear; a null list resets all fields.
        /// </summary>
        public static void ClearAllFields(this AxPXV_Control pdfControl, string[]? fieldNamesNotToClear = null) {
            var acroform = pdfControl.Doc.CoreDoc.AcroForm;

            for (uint i = 0; i < acroform.FieldsCount; i++) {
                var field = acroform.get_Field(i);
                if (fieldNamesNotToClear == null || !fieldNamesNotToClear.Contains(field.FullName)) {
                    field.Reset();
                }
            }
        }

        /// <summary>
        /// Invalidates each page index from 0 to Pages.Count - 1 so the control repaints them after
        /// field values change.
        /// </summary>
        public static void RedrawAllPages(this AxPXV_Control pdfControl) {
            var doc = pdfControl.Doc.CoreDoc;
            for (uint i = 0; i < doc.Pages.Count; i++) {
                pdfControl.Doc.InvalidatePage(i, 0, null);
            }
        }

        /// <summary>
        /// Stops the active text editor, if one is open, passing false to Stop; with no editor open
        /// nothing happens.
        /// </summary>
        public static void RemoveFocusFromFormFields(this AxPXV_Control pdfControl) {
            pdfControl.Doc.ActiveTextEditor?.Stop(false);
        }

        /// <summary>
        /// 25.4 mm is one inch, which is 72 points, so 10 mm gives 10 / 25.4 * 72 ≈ 28.35 points.
        /// </summary>
        private static double MmToPdfDisplayPixels(double mm) {
            return mm / MM_PER_INCH * PDF_DISPLAY_DPI;
        }
    }
}
