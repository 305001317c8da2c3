/*
 * Shows a stored PDF form in a PDF-XChange ActiveX viewer and fills its keyword fields with data
 * about selected pupils or teachers, or with counter info. OpenDocument loads the form bytes into
 * a stream, builds a KeywordReplacer from the form's replaceable fields and sets which toolbar
 * buttons are visible. ReplacePersons and PrintData then write the replacer's field dictionaries
 * into the viewer. Utm_ToolClick handles each toolbar button by its key. The state set in
 * OpenDocument (_formular, _replaceHelper, _selectedPersons, _personType, _offset, _mandantId) is
 * read by the handlers, so they expect a document to be open. While the window is visible, closing
 * it only hides it, and the viewer library is shut down only in FormClosed.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using AxPDFXEdit;
using Client.Extensions;
using Client.Helper;
using Client.Interfaces;
using Client.Objects;
using Infragistics.Win;
using Infragistics.Win.UltraWinToolbars;
using Normetor.FormularTypes;
using Microsoft.WindowsAPICodePack.Dialogs;
using Newtonsoft.Json;
using PDFXEdit;
using Client.Properties;
using ToolBase = Infragistics.Win.UltraWinToolbars.ToolBase;

namespace Client.Forms
{
    public partial class fDocumentPreview : fNormetorBase
    {
        /// <summary>
        /// Starting folder for both the open and the save dialog, assigned in the constructor.
        /// </summary>
        private const string DesktopFolderCLSID = "::{20d04fe0-3aea-1069-a2d8-08002b30309d}";
        /// <summary>
        /// Data access used for counters, the save setting, saved forms, licence data and the
        /// active mandant.
        /// </summary>
        private readonly IDb _db;
        /// <summary>
        /// Numeric id of the viewer's before-context-menu event, resolved once in the constructor.
        /// AxPdfEdit_OnEvent compares incoming events against it, and FormClosed turns listening
        /// off again.
        /// </summary>
        private readonly int _eBeforeShowContextMenu;
        /// <summary>
        /// Created in the constructor on top of axPdfEdit. OpenDocument sets its IsActive flag for
        /// each document, and FormClosed disposes it.
        /// </summary>
        private readonly PdfFormAutofiller _autofiller;
        /// <summary>
        /// Holds the form bytes the viewer reads from. CloseDocument disposes it and sets it to
        /// null only after the viewer document has been closed.
        /// </summary>
        private Stream _srcStream;
        private ServerFormular _formular;
        /// <summary>
        /// Persons whose data fill the keyword fields; null means no selection. SetSavedData resets
        /// it to null after loading stored field data.
        /// </summary>
        private IEnumerable<object> _selectedPersons;
        /// <summary>
        /// Assigned in OpenDocument only for editable documents. The single-copy print branch
        /// checks it for null before using it.
        /// </summary>
        private KeywordReplacer _replaceHelper;
        /// <summary>
        /// When true, no keyword replacement is done, autofill is off, printing is allowed without
        /// a licence, and no print statistics are posted.
        /// </summary>
        private bool _readOnly;
        /// <summary>
        /// Key of the active mandant, read in OpenDocument. Every counter read or write is skipped
        /// while it is null or empty.
        /// </summary>
        private string _mandantId;

        /// <summary>
        /// Chooses which person type's keywords are replaced. In Zaehler mode the title has no
        /// "Formular " prefix and the editing buttons stay hidden.
        /// </summary>
        public enum Mode
        {
            Schueler = 0, Lehrer = 1, Zaehler = 2
        }

        /// <summary>
        /// Each OpenDocument resets this to Schueler and sets the passed mode only for editable
        /// documents.
        /// </summary>
        private Mode _mode;
        /// <summary>
        /// Number of labels left empty at the start of the first sheet in label mode. OpenDocument
        /// resets it to 0, and the offset dialog receives EtikettenCount - 1 as its upper value.
        /// </summary>
        private int _offset;
        /// <summary>
        /// Type of the person objects. When several persons are selected, placeholder instances of
        /// this type are created by reflection.
        /// </summary>
        private Type _personType;

        /// <summary>
        /// Initializes the PDF library instance before InitializeComponent creates axPdfEdit. It
        /// then registers for the context-menu event and points both file dialogs at the same
        /// starting folder.
        /// </summary>
        public fDocumentPreview(IDb db)
        {
            ((IPXV_Inst)new PXV_InstClass()).Init(null,
                "YOUR-PDF-XCHANGE-LICENSE-KEY",
                null, null, null, 0, null);

            InitializeComponent();

            Icon = Resources.Normetor;

            _db = db;
            // Turns the event name into its id and enables listening for it, so that
            // AxPdfEdit_OnEvent receives this event.
            _eBeforeShowContextMenu = axPdfEdit.Inst.Str2ID("e.beforeShowContextMenu", true);
            axPdfEdit.EnableEventListening2(_eBeforeShowContextMenu, true);

            _autofiller = new PdfFormAutofiller(db, axPdfEdit);

            ofd.InitialDirectory = DesktopFolderCLSID;
            sfd.InitialDirectory = DesktopFolderCLSID;
        }

        /// <summary>
        /// Marks only the before-context-menu event as handled, with result 0, so the viewer does
        /// not run its default handling for it. All other events pass through unchanged.
        /// </summary>
        private void AxPdfEdit_OnEvent(object sender, _IPXV_ControlEvents_OnEventEvent e)
        {
            if (e.nEventID == _eBeforeShowContextMenu)
            {
                e.pEvent.Handled = true;
                e.pEvent.Result = 0;
            }
        }

        /// <summary>
        /// Handles toolbar clicks by tool key. Each case that reads the viewer's fields first
        /// removes focus from form fields, so that an edit still in progress is included in the
        /// contents that are read.
        /// </summary>
        private void Utm_ToolClick(object sender, ToolClickEventArgs e)
        {
            switch (e.Tool.Key)
            {
                case "Print":
                    // The demo-version block applies only to editable documents; read-only
                    // previews print even without a licence.
                    if (!_readOnly && !Config.IsLicensed)
                    {
                        this.ShowMessageBox("In der Demoversion steht die Druckfunktion nicht zur Verfügung.", null,
                            Constants.Caption, TaskDialogStandardButtons.Ok, TaskDialogStandardIcon.Information);
                        break;
                    }

                    // printOptions stays null until PrintData's first PrintAll call, which gets
                    // true; later copies reuse the filled options with false. If it is still null
                    // at the end, no statistics are posted.
                    ICab printOptions = null;
                    int bedarf;
                    axPdfEdit.RemoveFocusFromFormFields();

                    // Example: label mode with 10 labels per sheet, offset 2 and 9 persons gives
                    // 11 > 10, so the per-sheet loop runs. Outside label mode, two or more persons
                    // run the per-person loop. Anything else, including a null selection, prints
                    // the preview once as shown.
                    if ((_replaceHelper?.IsEtikettenMode == true && _selectedPersons?.Count() + _offset > _replaceHelper.EtikettenCount) || 
                        (_replaceHelper?.IsEtikettenMode != true && _selectedPersons?.Count() > 1))
                    {
                        // The fields' current contents are passed only with the first copy; later
                        // copies get null because the variable is cleared after each call.
                        Dictionary<string, string> fieldsContentsDict = GetReplacableFieldCurrentContents();
                        if (_replaceHelper.IsEtikettenMode)
                        {
                            var etikettenPersonListe = new List<object>();
                            if (_offset > 0)
                            {
                                // new object[_offset] adds _offset null entries, so the first
                                // labels of sheet 1 stay empty.
                                etikettenPersonListe.AddRange(new object[_offset]);
                            }

                            etikettenPersonListe.AddRange(_selectedPersons);
                            var liste = etikettenPersonListe.ToArray();
                            // The started sheets are counted. With 10 labels per sheet, 11 entries
                            // (3 offset slots plus 8 persons) give 2 sheets and 20 entries give 2.
                            bedarf = (liste.Length + _replaceHelper.EtikettenCount - 1) / _replaceHelper.EtikettenCount;
                            // i is the 1-based sheet number. The loop runs while the sheet's first
                            // list index, (i - 1) * EtikettenCount, is still inside the list; with
                            // 11 entries and 10 per sheet it runs for i = 1 and 2.
                            for (int i = 1; (i - 1) * _replaceHelper.EtikettenCount < liste.Length; i++)
                            {
                                // The counter is read again for each sheet, so each printed sheet
                                // carries the value current at that moment.
                                if (_formular.Zaehler && !string.IsNullOrEmpty(_mandantId))
                                {
                                    _replaceHelper.ZaehlerWert = _db.GetFormularZaehler(_mandantId, _formular.FormularId).ToString();
                                }

                                var replaceDict = _replaceHelper.ReplacePersonKeywordsEtiketten(_personType, liste,
                                    i.ToString(), fieldsContentsDict, false);
                                fieldsContentsDict = null;
                                // PrintData returns false only when the first PrintAll fails. The
                                // loop then ends before any counter is saved or increased.
                                if (!PrintData(replaceDict, ref printOptions))
                                {
                                    break;
                                }

                                if (_formular.Zaehler && !string.IsNullOrEmpty(_mandantId))
                                {
                                    // Records the counter value that was just printed under
                                    // ZaehlerKey, then increases the stored counter by one.
                                    _db.SaveZaehlerInfo(_mandantId, _formular.FormularId, _db.GetFormularZaehler(_mandantId, _formular.FormularId),
                                        _replaceHelper.ZaehlerKey);
                                    _db.IncreaseFormularZaehler(_mandantId, _formular.FormularId);
                                }
                            }

                            // After printing, the preview goes back to what ReplacePersons shows
                            // for several persons: placeholder labels and "***mehrere***" as the
                            // sheet text.
                            axPdfEdit.SetFieldContentsDictionary(_replaceHelper.ReplacePersonKeywordsEtiketten(_personType,
                                GetDefaultEtikettenPersonListe(), "***mehrere***", null, false));
                        }
                        else
                        {
                            // One copy per person; this count is used for the statistics.
                            bedarf = _selectedPersons.Count();
                            foreach (var person in _selectedPersons)
                            {
                                // Same counter handling as the label loop, but once per person
                                // instead of once per sheet.
                                if (_formular.Zaehler && !string.IsNullOrEmpty(_mandantId))
                                {
                                    _replaceHelper.ZaehlerWert = _db.GetFormularZaehler(_mandantId, _formular.FormularId).ToString();
                                }

                                var replaceDict = _replaceHelper.ReplacePersonKeywords(_personType, person,
                                    fieldsContentsDict, false);
                                fieldsContentsDict = null;
                                if (!PrintData(replaceDict, ref printOptions))
                                {
                                    break;
                                }

                                if (_formular.Zaehler && !string.IsNullOrEmpty(_mandantId))
                                {
                                    _db.SaveZaehlerInfo(_mandantId, _formular.FormularId, _db.GetFormularZaehler(_mandantId, _formular.FormularId),
                                        _replaceHelper.ZaehlerKey);
                                    _db.IncreaseFormularZaehler(_mandantId, _formular.FormularId);
                                }
                            }

                            // Puts the preview back to the default person, which is a placeholder
                            // when several persons are selected.
                            axPdfEdit.SetFieldContentsDictionary(
                                _replaceHelper.ReplacePersonKeywords(_personType, GetDefaultPerson(), null, false));
                        }
                    }
                    else
                    {
                        bedarf = 1;
                        // The counter is refreshed into the preview before printing, so the
                        // printed number matches the stored value.
                        if (_formular.Zaehler && _replaceHelper != null && !string.IsNullOrEmpty(_mandantId))
                        {
                            _replaceHelper.ZaehlerWert = _db.GetFormularZaehler(_mandantId, _formular.FormularId).ToString();
                            ReplacePersons();
                        }

                        // In the single-copy case the counter is likewise saved and advanced only
                        // when PrintAll reports success; the preview then shows the next number.
                        if (axPdfEdit.PrintAll(true, ref printOptions) && _formular.Zaehler && _replaceHelper != null && !string.IsNullOrEmpty(_mandantId))
                        {
                            _db.SaveZaehlerInfo(_mandantId, _formular.FormularId, _db.GetFormularZaehler(_mandantId, _formular.FormularId),
                                _replaceHelper.ZaehlerKey);
                            _db.IncreaseFormularZaehler(_mandantId, _formular.FormularId);
                            ReplacePersons();
                        }
                    }

                    if (!_readOnly)
                    {
                        if (printOptions != null)
                        {
                            var lizenzdaten = Config.IsLicensed ? _db.GetLizenzData() : null;
                            // The reported copy count is at least 1. Licence data is fetched only
                            // when licensed, otherwise the customer id passed is null.
                            Web.PostStatistics("DRUCK", lizenzdaten?.KundeId, $"Formular {_formular.Name} {Math.Max(bedarf, 1)} mal gedruckt.", _formular.FormularId, Math.Max(bedarf, 1));
                        }
                    }

                    break;
                case "Save":
                    axPdfEdit.RemoveFocusFromFormFields();

                    // The save setting decides the target: the database, under a name entered in a
                    // dialog, or a JSON file holding the form id and the FDF bytes. LoadFromFile
                    // reads that same file format.
                    var sf = _db.GetSaveFormSetting();
                    switch (sf)
                    {
                        case SaveForm.Database:
                            using (var dlg = new fEditFormularName(_formular.FormularId, null, _db)
                            )
                            {
                                if (dlg.ShowDialog() == DialogResult.OK)
                                {
                                    var data = axPdfEdit.GetFieldContentsFdf();
                                    _db.SaveFormular(dlg.NewName, _formular.FormularId, data);
                                }
                            }

                            break;
                        case SaveForm.File:
                            if (sfd.ShowDialog(this) != DialogResult.OK)
                            {
                                break;
                            }

                            // The stored FormularId lets LoadFromFile reject files written for
                            // another form.
                            var formularData = new FormularDataFile
                            {
                                FormularId = _formular.FormularId,
                                Data = axPdfEdit.GetFieldContentsFdf()
                            };

                            File.WriteAllText(sfd.FileName, JsonConvert.SerializeObject(formularData));
                            break;
                    }
                    break;
                case "LoadFromFile":
                    if (ofd.ShowDialog(this) != DialogResult.OK)
                    {
                        break;
                    }

                    FormularDataFile pdfData = null;
                    try
                    {
                        // A JsonException leaves pdfData null, which the id check below turns into
                        // the error message.
                        pdfData = JsonConvert.DeserializeObject<FormularDataFile>(File.ReadAllText(ofd.FileName));
                    }
                    catch (JsonException)
                    {
                    }
                    // Files written for another form, empty files and files that hold no form data
                    // are rejected by comparing the stored form id.
                    if (pdfData?.FormularId != _formular.FormularId)
                    {
                        this.ShowMessageBox("Die ausgewählte Formulardaten-Datei konnte nicht geladen werden!",
                            "Die Datei wurde nicht für das gerade geöffnete Formular erstellt. Bitte wählen Sie eine andere Formulardaten-Datei aus.", Constants.Caption,
                            TaskDialogStandardButtons.Ok, TaskDialogStandardIcon.Information);
                        break;
                    }

                    // Goes through SetSavedData, which also clears the person selection.
                    SetSavedData(pdfData.Data);
                    break;
                case "ClearFields":
                    axPdfEdit.RemoveFocusFromFormFields();

                    // Clearing still reads the current counter, so the counter keyword gets a real
                    // number rather than a placeholder.
                    if (_formular.Zaehler && !string.IsNullOrEmpty(_mandantId))
                    {
                        _replaceHelper.ZaehlerWert = _db.GetFormularZaehler(_mandantId, _formular.FormularId).ToString();
                    }

                    // Builds the keyword dictionary with a null person and the last argument true,
                    // writes it to the viewer, then passes the replacer's field names to
                    // ClearAllFields.
                    var dict = _replaceHelper.IsEtikettenMode
                        ? _replaceHelper.ReplacePersonKeywordsEtiketten(_personType, null, string.Empty, null, true)
                        : _replaceHelper.ReplacePersonKeywords(_personType, null, null, true);
                    axPdfEdit.SetFieldContentsDictionary(dict);
                    axPdfEdit.ClearAllFields(_replaceHelper.FieldNames);
                    break;
                // OpenDocument always hides this button and the teacher button, so these two cases
                // run only if the buttons are made visible elsewhere.
                case "SelectPupils":
                    using (var pupilSelectForm = new fSchuelerAuswahl(_db))
                    {
                        if (pupilSelectForm.ShowDialog() == DialogResult.OK)
                        {
                            _selectedPersons = pupilSelectForm.SelectedSchuelers;
                            // The new selection replaces the old one, and the preview is rebuilt
                            // from it.
                            ReplacePersons();
                        }
                    }

                    break;
                case "SelectTeachers":
                    using (var teacherSelectForm = new fLehrerAuswahl(_db))
                    {
                        if (teacherSelectForm.ShowDialog() == DialogResult.OK)
                        {
                            _selectedPersons = teacherSelectForm.SelectedLehrers;
                            ReplacePersons();
                        }
                    }

                    break;
                case "SavedForms":
                    using (var forms = new fGespeicherteFormulare(_formular, _db))
                    {
                        if (forms.ShowDialog() == DialogResult.OK)
                        {
                            // A null selection or null data is ignored by SetSavedData.
                            SetSavedData(forms.SelectedFormular?.Data);
                        }
                    }

                    break;
                case "ChangeCounter":
                    using (var frm = new fZaehlerSetzen(_db, _formular.FormularId, _formular.Alias, _formular.Name))
                    {
                        if (frm.ShowDialog() == DialogResult.OK)
                        {
                            // Rebuilds the preview so the counter field shows the value set in the
                            // dialog.
                            ReplacePersons();
                        }
                    }

                    break;
                case "Etikettenoffset":
                    // The dialog gets the current offset and EtikettenCount - 1 as its upper
                    // value. On OK the new offset is stored and the preview is rebuilt.
                    using (var fEditOffset = new fEtikettenOffset(_offset, _replaceHelper.EtikettenCount - 1))
                    {
                        if (fEditOffset.ShowDialog(this) == DialogResult.OK)
                        {
                            _offset = fEditOffset.Wert;
                            ReplacePersons();
                        }
                    }

                    break;
                case "Close":
                    HidePreview();
                    break;
            }
        }

        /// <summary>
        /// While the window is visible, closing is cancelled and the preview is hidden instead; a
        /// close that arrives while hidden goes ahead and reaches FormClosed.
        /// </summary>
        private void FDocumentPreview_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (Visible)
            {
                e.Cancel = true;
                HidePreview();
            }
        }

        /// <summary>
        /// Listening is turned off before the library instance is shut down. The forced collection
        /// and the wait for finalizers run last.
        /// </summary>
        private void FDocumentPreview_FormClosed(object sender, FormClosedEventArgs e)
        {
            _autofiller.Dispose();
            axPdfEdit.EnableEventListening2(_eBeforeShowContextMenu, false);

            axPdfEdit.Inst.Shutdown(0);
            GC.Collect();
            GC.WaitForPendingFinalizers();
        }

        /// <summary>
        /// Lädt ein Dokument und zeigt es an.
        /// </summary>
        /// <param name="owner">Der Besitzer des Dokumentes.</param>
        /// <param name="readOnly">Ob der Benutzer nur die Ansicht sieht (Druck).</param>
        /// <param name="savedData">Die gespeicherten FDF-Daten.</param>
        public bool OpenDocument(IWin32Window owner, ServerFormular formular, IEnumerable<object> selectedPersons,
            Mode mode, bool readOnly, byte[] savedData, ServerFormular formularFrom)
        {
            // The window is reused between documents, so any previous document and stream are
            // released first.
            CloseDocument();
            try
            {
                // If FileManager returns null data, the method returns false without showing the
                // window.
                var data = FileManager.OpenFormular(formular.FormularId);
                // These defaults are reset before the branch, so read-only documents always use
                // Schueler, offset 0 and no replacement.
                _mode = Mode.Schueler;
                _offset = 0;
                _personType = typeof(Schueler);
                _readOnly = readOnly;

                if (data != null)
                {
                    _srcStream = new MemoryStream(data);
                    _selectedPersons = selectedPersons;
                    _formular = formular;
                    axPdfEdit.OpenFromStream(_srcStream);

                    axPdfEdit.Doc.InfoBar.Hidden = true;
                    axPdfEdit.PagesLayoutMode = PXC_PagesLayout.PXC_PAGELAYOUT_Continuous;
                    axPdfEdit.GoToFirstPage();

                    // Example: alias "A" and name "B" give "A (B)"; an editable document that is
                    // not in Zaehler mode is titled "Formular A (B)".
                    var fileName = string.IsNullOrEmpty(_formular.Name) ? _formular.Alias : _formular.Alias + " (" + _formular.Name + ")";
                    Text = _readOnly || mode == Mode.Zaehler ? fileName : "Formular " + fileName;

                    _mandantId = _db.GetAktivenMandant().Key;

                    if (!_readOnly)
                    {
                        _mode = mode;
                        switch (_mode)
                        {
                            case Mode.Lehrer:
                                _personType = typeof(Lehrer);
                                break;
                            case Mode.Schueler:
                                _personType = typeof(Schueler);
                                break;
                            case Mode.Zaehler:
                                _personType = typeof(ZaehlerInfo);
                                break;
                        }

                        _autofiller.IsActive = _db.IsAutofillActive();
                        // Collects the field contents that match the keywords of _personType.
                        // PrepareOriginalValuesDictionary then changes the dictionary in place
                        // before its keys are used to look up field lengths.
                        var replaceKeywordDictionary = axPdfEdit.GetReplaceableFieldContents(KeywordReplacer.GetKeywords(_personType));
                        KeywordReplacer.PrepareOriginalValuesDictionary(ref replaceKeywordDictionary,_personType);
                        var fieldLengths =
                            axPdfEdit.GetReplaceableFieldLengths(replaceKeywordDictionary.Keys.ToArray());
                        var autofillDict = axPdfEdit.GetFieldIsTextFieldDict();
                        _replaceHelper = new KeywordReplacer(_db, replaceKeywordDictionary, autofillDict, formular.Zaehler,
                            formularFrom, fieldLengths);
                        // Persons are filled in before the images are placed and before saved data
                        // is applied, so saved field values override the replaced ones.
                        ReplacePersons();

                        foreach (var img in _replaceHelper.Images)
                        {
                            if (img.Pages.Any())
                            {
                                //Seiten entfernen, die im Dokument nicht existieren
                                img.Pages.RemoveWhere(x => x > axPdfEdit.PagesCount);
                            }
                            else
                            {
                                //Wenn keine Seite exisitert werden alle Seiten eingetragen
                                img.Pages.UnionWith(Enumerable.Range(1, (int) axPdfEdit.PagesCount));
                            }

                            // Image pages are 1-based and InsertImage takes a 0-based index: page
                            // 3 becomes index 2. Position and size are passed in millimetres.
                            foreach (var page in img.Pages)
                            {
                                axPdfEdit.InsertImage((uint) (page - 1), img.FilePath, img.XMm, img.YMm, img.WidthMm,
                                    img.HeightMm);
                            }
                        }

                        SetSavedData(savedData);
                    }
                    else
                    {
                        _autofiller.IsActive = false;
                    }

                    // Example: in read-only mode every case except the default yields false, and
                    // the default yields true only for Print and Close, so only those two buttons
                    // show.
                    var sf = _db.GetSaveFormSetting();
                    foreach (var tool in utm.Tools)
                    {
                        switch (tool.Key)
                        {
                            case "ChangeCounter":
                                tool.SharedProps.Visible = !_readOnly && (_mode == Mode.Schueler || _mode == Mode.Lehrer) &&
                                                           _formular.Zaehler;
                                break;
                            case "Etikettenoffset":
                                // In read-only mode the && stops before _replaceHelper is read.
                                tool.SharedProps.Visible = !_readOnly && _replaceHelper.IsEtikettenMode;
                                break;
                            case "SelectPupils":
                                tool.SharedProps.Visible = false;
                                break;
                            case "SelectTeachers":
                                tool.SharedProps.Visible = false;
                                break;
                            case "SavedForms":
                                tool.SharedProps.Visible = sf == SaveForm.Database && !_readOnly && (_mode == Mode.Schueler || _mode == Mode.Lehrer);
                                break;
                            case "LoadFromFile":
                                tool.SharedProps.Visible = sf == SaveForm.File && !_readOnly && (_mode == Mode.Schueler || _mode == Mode.Lehrer);
                                break;
                            default:
                                tool.SharedProps.Visible = (!_readOnly && (_mode == Mode.Schueler || _mode == Mode.Lehrer))
                                                           || string.Equals(tool.Key, "Print")
                                                           || string.Equals(tool.Key, "Close");
                                break;
                        }
                    }

                    // Show(owner) is modeless. Disabling the owner makes it act like a modal
                    // dialog, and HidePreview enables the owner again.
                    if (!Visible)
                    {
                        Show(owner);
                    }

                    if (Owner != null)
                    {
                        Owner.Enabled = false;
                    }

                    return true;
                }
            }
            catch
            {
                // Any failure while opening hides the window, enables the owner again and closes
                // the document before returning false.
                HidePreview();
                return false;
            }

            // Reached only when the form data is null.
            return false;
        }

        /// <summary>
        /// Versteckt die PDF-Vorschau
        /// </summary>
        private void HidePreview()
        {
            // The owner is enabled again and unlinked before hiding, so a later OpenDocument can
            // show the window with a new owner.
            if (Owner != null)
            {
                Owner.Enabled = true;
                Owner = null;
            }

            if (Visible)
            {
                Hide();
            }

            CloseDocument();
        }

        /// <summary>
        /// Schließt das geöffnet PDF.
        /// </summary>
        private void CloseDocument()
        {
            // The null-conditional handles a call when no document is open, as with the first
            // OpenDocument.
            axPdfEdit.Doc?.Close(0);

            _srcStream?.Dispose();
            _srcStream = null;
        }

        /// <summary>
        /// druckt ein oder mehr Datensets aus
        /// </summary>
        private bool PrintData(IReadOnlyDictionary<string, string> replaceDict, ref ICab options)
        {
            // The fields are written before printing, so each copy prints the dictionary passed
            // for it.
            axPdfEdit.SetFieldContentsDictionary(replaceDict);
            if (options == null)
            {
                if (!axPdfEdit.PrintAll(true, ref options))
                {
                    return false;
                }
            }
            else
            {
                // For later copies the result is ignored and true is returned.
                axPdfEdit.PrintAll(false, ref options);
            }

            return true;
        }

        /// <summary>
        /// Sets the counter text, then writes the person dictionary while passing the fields'
        /// current contents as input.
        /// </summary>
        private void ReplacePersons()
        {
            if (_formular.Zaehler && !string.IsNullOrEmpty(_mandantId))
            {
                if (_replaceHelper.IsEtikettenMode)
                {
                    // With more persons plus offset than labels per sheet, or more than one person
                    // outside label mode, the counter field shows a placeholder instead of a number.
                    _replaceHelper.ZaehlerWert = _selectedPersons?.Count() + _offset > _replaceHelper.EtikettenCount
                        ? "***Mehrfachauswahl***"
                        : _db.GetFormularZaehler(_mandantId, _formular.FormularId).ToString();
                }
                else
                {
                    _replaceHelper.ZaehlerWert = _selectedPersons?.Count() > 1
                        ? "***Mehrfachauswahl***"
                        : _db.GetFormularZaehler(_mandantId, _formular.FormularId).ToString();
                }
            }

            var fieldsContentsDict = GetReplacableFieldCurrentContents();
            var replaceDict =
                _replaceHelper.IsEtikettenMode
                    ? _replaceHelper.ReplacePersonKeywordsEtiketten(
                        _personType, GetDefaultEtikettenPersonListe(),
                        _selectedPersons?.Count() + _offset > _replaceHelper.EtikettenCount ? "***mehrere***" : "1",
                        fieldsContentsDict, false)
                    : _replaceHelper.ReplacePersonKeywords(_personType, GetDefaultPerson(), fieldsContentsDict, false);

            axPdfEdit.SetFieldContentsDictionary(replaceDict);
        }

        /// <summary>
        /// Gibt die Standardeinstellungen für ein Person-Objekt zurück.
        /// Bei der Mehrsetauswahl wird das Keywort-Mehrfach gesetzt.
        /// </summary>
        private object GetDefaultPerson()
        {
            // A null selection returns null, exactly one person returns that person, and both zero
            // and several persons return a placeholder.
            if (_selectedPersons == null)
            {
                return null;
            }

            if (_selectedPersons.Count() == 1)
            {
                return _selectedPersons.First();
            }

            var obj = Activator.CreateInstance(_personType);
            // InitMehrfach is called only if the type has a public method of that name.
            _personType.GetMethod("InitMehrfach")?.Invoke(obj, null);
            return obj;
        }

        /// <summary>
        /// Gibt die Standardeinstellungen für das Personenfeld bei der Etikettenvorschau zurück.
        /// Bei der Mehrfachauswahl wird stets ein Keywort-Mehrfach gesetzt.
        /// </summary>
        private object[] GetDefaultEtikettenPersonListe()
        {
            // Returns the persons for the preview sheet: offset nulls followed by the selection
            // when everything fits on one sheet, otherwise EtikettenCount placeholders.
            var liste = new List<object>();
            var i = 0;
            // Example: 10 labels per sheet, offset 2 and 5 persons give 7 entries, the first two
            // null, so the skipped labels stay empty. With offset 2 and 9 persons, 2 + 9 > 10 gives a full sheet of 10
            // placeholder instances.
            if ((_selectedPersons?.Count() ?? 0) + _offset <= _replaceHelper.EtikettenCount)
            {
                //noch in die erste Etikettenseite
                if (_offset > 0)
                {
                    for (i = 0; i < _offset; i++)
                    {
                        liste.Add(null);
                    }
                }

                if (_selectedPersons != null)
                {
                    liste.AddRange(_selectedPersons);
                }

                return liste.ToArray();
            }
            else
            {
                MethodInfo method = _personType.GetMethod("InitMehrfach");
                for (i = 0; i < _replaceHelper.EtikettenCount; i++)
                {
                    liste.Add(Activator.CreateInstance(_personType));
                }

                liste.ForEach(x => method?.Invoke(x, null));
                return liste.ToArray();
            }
        }

        /// <summary>
        /// Liefert die aktuellen Inhalte aller aktuell ersetzbaren Felder
        /// </summary>
        private Dictionary<string, string> GetReplacableFieldCurrentContents()
        {
            // Only fields named in the replacer's FieldNames are kept.
            axPdfEdit.RemoveFocusFromFormFields();
            return axPdfEdit.GetFieldContentsDictionary()
                .Where(x => _replaceHelper.FieldNames.Contains(x.Key))
                .ToDictionary(x => x.Key, x => x.Value);
        }

        /// <summary>
        /// Lädt die gespeicherten FDF-Daten.
        /// </summary>
        /// <param name="data">Die gespeicherten FDF-Daten.</param>
        private void SetSavedData(byte[] data)
        {
            // Null data leaves the fields and the selection as they are.
            if (data == null)
            {
                return;
            }

            var sf = _db.GetSaveFormSetting();
            axPdfEdit.RemoveFocusFromFormFields();
            // In database mode the current values of the mandant system keyword fields are
            // captured before the FDF is loaded and written back after it, so they keep their
            // current contents.
            if (sf == SaveForm.Database)
            {
                var fieldsContentsDict = axPdfEdit.GetFieldContentsDictionary()
                    .Where(entry => _replaceHelper.MandantSystemKeywordFields.Contains(entry.Key))
                    .ToDictionary(x => x.Key, x => x.Value);
                axPdfEdit.SetFieldContentsFdf(data);
                axPdfEdit.SetFieldContentsDictionary(fieldsContentsDict);
            }
            else
            {
                axPdfEdit.SetFieldContentsFdf(data);
            }

            _selectedPersons = null;
            // After loading, the replacer's result dictionary is set from the viewer's current
            // field contents.
            _replaceHelper.SetPersonReplaceResultDict(_personType, axPdfEdit.GetFieldContentsDictionary());
        }
    }
}
