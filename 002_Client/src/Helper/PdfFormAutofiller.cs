/*
 * Offers suggestions while a single-line form field is edited in the PDF control, and stores what
 * was typed for later suggestions. Once IsActive is true, the editor events drive it. On start,
 * this instance is pushed onto the editor's UI object so key events reach OnEvent. On each text
 * change the database is asked for suggestions for the field and text, shown in a list box beside
 * the editor, and on stop the final text is saved if it changed. Up, Down, Return and Escape move
 * through, take or close the list, and a mouse click takes an entry.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Runtime.InteropServices;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using AxPDFXEdit;
using Client.Interfaces;
using PDFXEdit;

namespace Client.Helper {
    // ReSharper disable once InconsistentNaming
    public class PdfFormAutofiller : IUIX_ObjImpl, IDisposable {
        private readonly IDb _db;
        private readonly AxPXV_Control _pdfControl;
        private readonly Form _form;

        /// <summary>
        /// Event IDs are looked up once from their names, then compared with nEventID and used to
        /// switch listening on and off.
        /// </summary>
        private readonly int _eDocumentTextEditorStarted;
        private readonly int _eDocumentTextEditorStopped;
        private readonly int _eDocumentTextEditorSelChanged;

        private bool _isActive;
        /// <inheritdoc />
        public bool IsActive {
            get => _isActive;
            // Setting the same value again does nothing. A change enables or disables the three
            // editor events, and turning it off also removes the list. It starts false, so the
            // events stay disabled until it is set to true.
            set {
                if (value == _isActive) return;
                _isActive = value;
                SetActive(_isActive);
            }
        }

        /// <summary>
        /// _editedField holds the partial name of the field being edited, or null when no
        /// single-line editor is open; _lasttext is the editor text as last seen and is compared on
        /// each change to detect real edits.
        /// </summary>
        private string? _editedField;
        private string? _lasttext;

        /// <summary>
        /// Created lazily by CreateList and destroyed by KillList; null means no list exists.
        /// </summary>
        private ListBox? _suggestionsListBox;

        public PdfFormAutofiller(IDb db, AxPXV_Control pdfControl) {
            _db = db;
            _pdfControl = pdfControl;
            _form = _pdfControl.FindForm();

            var inst = _pdfControl.Inst;
            _eDocumentTextEditorStarted = inst.Str2ID(@"e.document.textEditor.started", true);
            _eDocumentTextEditorStopped = inst.Str2ID(@"e.document.textEditor.stopped", true);
            _eDocumentTextEditorSelChanged = inst.Str2ID(@"e.document.textEditor.selChanged", true);

            // The handler stays attached until Dispose; which editor events actually arrive
            // depends on IsActive.
            _pdfControl.OnEvent += PdfControlOnOnEvent;

            if (_form != null) {
                _form.SizeChanged += Form_SizeChanged;
            }
        }

        private void SetActive(bool isActive) {
            _pdfControl.EnableEventListening2(_eDocumentTextEditorStarted, isActive);
            _pdfControl.EnableEventListening2(_eDocumentTextEditorStopped, isActive);
            _pdfControl.EnableEventListening2(_eDocumentTextEditorSelChanged, isActive);

            if (!isActive) {
                KillList();
            }
        }

        /// <summary>
        /// Copies the selected entry into the editor only when one is selected. In every case it
        /// then returns focus to the control and input focus to the edit object and removes the
        /// list, so Return with no selection just closes it.
        /// </summary>
        private void TakeSuggestion() {
            var textEditor = _pdfControl.Doc?.ActiveTextEditor;

            if (textEditor != null && _suggestionsListBox.SelectedIndex != -1) {
                textEditor.EditCtl.Text = _suggestionsListBox.Text;
            }

            _pdfControl.Focus();
            textEditor?.EditCtl.Obj.SetInputFocus(false);
            KillList();
        }

        /// <summary>
        /// Create an overlay list box drop down with given items.
        /// </summary>
        /// <param name="templates"></param>
        private bool CreateList(string[]? templates) {
            // Null or empty suggestions remove any existing list and return false, so the caller
            // shows nothing. An existing list is hidden and refilled rather than recreated; a new
            // one starts hidden as a child of the control, and the caller shows it.
            if (templates == null || !templates.Any()) {
                KillList();
                return false;
            }

            if (_suggestionsListBox == null) {
                _suggestionsListBox = new ListBox {
                    Visible = false,
                    Font = new Font(@"Microsoft Sans Serif", 9.75f)
                };
                _pdfControl.Controls.Add(_suggestionsListBox);

                _suggestionsListBox.MouseClick += SuggestionsListBoxOnMouseClick;
            } else {
                _suggestionsListBox.Hide();
            }

            _suggestionsListBox.Items.Clear();

            _suggestionsListBox.Items.AddRange(templates.Select(x => (object)x).ToArray());

            return true;
        }

        /// <summary>
        /// Removes the list from the control, unhooks the click handler and disposes the list and
        /// its font; a second call returns at once because the field is then null.
        /// </summary>
        private void KillList() {
            if (_suggestionsListBox == null) return;

            _pdfControl.Controls.Remove(_suggestionsListBox);
            _suggestionsListBox.MouseClick -= SuggestionsListBoxOnMouseClick;
            _suggestionsListBox.Dispose();
            _suggestionsListBox.Font.Dispose();
            _suggestionsListBox = null;
        }

        /// <summary>
        /// Does nothing unless the list is visible and an editor is given. The list takes the
        /// editor's width and its own preferred height, and goes 5 pixels below the editor if it
        /// then ends above the client height, otherwise 5 pixels above. Example: editor top 380,
        /// bottom 400, list 120, client height 500 gives 525, which is not below 500, so top = 380
        /// - 5 - 120 = 255.
        /// </summary>
        private void RepositionTemplateList(IPXV_TextEditor? textEditor) {
            if (_suggestionsListBox?.Visible != true || textEditor is null)
                return;
            
            var rectangle = textEditor.EditCtl.Obj.Rect;

            _suggestionsListBox.Size = new Size(rectangle.right - rectangle.left, _suggestionsListBox.PreferredHeight);

            int top = rectangle.bottom + 5 + _suggestionsListBox.Height < _pdfControl.ClientSize.Height
                ? rectangle.bottom + 5
                : rectangle.top - 5 - _suggestionsListBox.Height;

            _suggestionsListBox.Location = new Point(rectangle.left, top);

            // 50 ms later, the parent area under the list is repainted on the UI thread through
            // Invoke. The null check there covers a list removed in the meantime.
            Task.Run(() => {
                Thread.Sleep(50);
                _pdfControl.Invoke(new Action(() => {
                    _suggestionsListBox?.Parent.Invalidate(new Rectangle(_suggestionsListBox.Location, _suggestionsListBox.Size), true);
                }));
            });
        }

        /// <summary>
        /// Any earlier object is deregistered first, so this instance sits on at most one edit
        /// object at a time; a null obj leaves nothing registered.
        /// </summary>
        private void RegisterEditObj(IUIX_Obj obj) {
            DeregisterEditObj();
            _obj = obj;
            _obj?.PushImpl(this, false);
        }

        /// <summary>
        /// PopImpl takes this instance off the object before the reference is released and cleared.
        /// </summary>
        private void DeregisterEditObj() {
            if (_obj == null) return;
            _obj.PopImpl(this);
            // Without COM (Mono) the object is no runtime wrapper, and there is nothing to release.
            if (Marshal.IsComObject(_obj)) Marshal.ReleaseComObject(_obj);
            _obj = null;
        }

        /// <summary>
        /// Moves the list back beside the editor when the form is resized.
        /// </summary>
        private void Form_SizeChanged(object sender, EventArgs e) {
            RepositionTemplateList(_pdfControl.Doc?.ActiveTextEditor);
        }

        private void PdfControlOnOnEvent(object sender, _IPXV_ControlEvents_OnEventEvent e) {
            // Multiline editors are neither registered nor named in _editedField, so they get no
            // suggestions and nothing is saved for them.
            if (e.nEventID == _eDocumentTextEditorStarted) {
                var textEditor = _pdfControl.Doc.ActiveTextEditor;

                var ctl = textEditor?.EditCtl;
                if (ctl == null || ctl.Multiline) return;

                _editedField = textEditor.Annot?.Field?.PartialName;

                // The starting text is the baseline, so opening a field without typing leaves
                // _isFieldEdited false and nothing is saved.
                _lasttext = ctl.Text;
                _isFieldEdited = false;
                RegisterEditObj(ctl.Obj);
            }

            // The final text is saved only when it changed during this edit; then the list, field
            // name and edit-object registration are cleared for the next editor.
            if (e.nEventID == _eDocumentTextEditorStopped) {
                if (!string.IsNullOrEmpty(_editedField) && _isFieldEdited) {
                    _db.SaveAutofillVorschlag(_editedField, _lasttext);
                    _lasttext = null;
                    _isFieldEdited = false;
                }

                KillList();
                _editedField = null;
                DeregisterEditObj();
                return;
            }

            // Selection change serves as the change signal, and only text that differs from
            // _lasttext counts as an edit; a caret move without typing keeps the text equal and
            // does nothing.
            if (e.nEventID == _eDocumentTextEditorSelChanged) {
                var textEditor = _pdfControl.Doc.ActiveTextEditor;
                var ctl = textEditor?.EditCtl;
                var text = ctl?.Text;
                if (!string.IsNullOrEmpty(_editedField) 
                    && ctl != null 
                    && !string.Equals(_lasttext, text)) {
                    // Change event handled
                    _lasttext = text;
                    _isFieldEdited = true;

                    // Non-empty text queries suggestions by the field's partial name and the text,
                    // and the list is shown and placed only if some come back; empty text removes
                    // the list.
                    if (_lasttext?.Length > 0) {
                        var items = _db.GetAutofillVorschlaege(textEditor.Annot.Field.PartialName, _lasttext);

                        if (CreateList(items.ToArray())) {
                            _suggestionsListBox.Show();
                            RepositionTemplateList(textEditor);
                        }
                    } else {
                        KillList();
                    }
                }
            }
        }

        private void SuggestionsListBoxOnMouseClick(object sender, MouseEventArgs _) {
            this.TakeSuggestion();
        }

        /// <summary>
        /// _obj is the edit object currently carrying this instance; _isFieldEdited is set on the
        /// first real change and cleared on start and after saving.
        /// </summary>
        private IUIX_Obj? _obj;
        private bool _isFieldEdited;

        /// <inheritdoc />
        public IUIX_Obj? Obj => _obj;

        /// <inheritdoc />
        public void OnPreEvent(IUIX_Obj pSender, IUIX_Event pEvent) {
            // Nothing to do
        }

        /// <inheritdoc />
        public void OnPostEvent(IUIX_Obj pSender, IUIX_Event pEvent) {
            // Nothing to do
        }

        /// <inheritdoc />
        public void OnEvent(IUIX_Obj pSender, IUIX_Event pEvent) {
            // If suggestion list is shown
            if (_suggestionsListBox != null) {
                // Keys pass on to the editor by default; only Return with a selected entry, and
                // Escape, are marked handled.
                if (pEvent.Code == (int)UI_EVENT_CODES.UI_CODE_KEY) {
                    pEvent.Handled = false;
                    switch ((Keys)pEvent.Param1) {
                        case Keys.Up:
                            // Up stops at the first entry and does nothing when no entry is
                            // selected.
                            if (_suggestionsListBox.SelectedIndex > 0) {
                                _suggestionsListBox.SelectedIndex--;
                            }
                            break;

                        case Keys.Down:
                            // Down from no selection (-1) picks entry 0 and stops at the last
                            // entry.
                            if (_suggestionsListBox.SelectedIndex < _suggestionsListBox.Items.Count - 1) {
                                _suggestionsListBox.SelectedIndex++;
                            }
                            break;

                        case Keys.Return:
                            if (_suggestionsListBox.SelectedIndex >= 0) {
                                pEvent.Handled = true;
                            }
                            TakeSuggestion();
                            break;

                        case Keys.Escape:
                            if (_suggestionsListBox != null) {
                                pEvent.Handled = true;
                            }

                            KillList();
                            break;
                    }
                }
            }
        }

        private bool _isDisposed;

        /// <inheritdoc />
        public void Dispose() {
            Dispose(true);
        }

        /// <summary>
        /// Dispose the object
        /// </summary>
        /// <param name="disposing"></param>
        protected virtual void Dispose(bool disposing) {
            // A second Dispose returns at once.
            if (_isDisposed) return;

            _isDisposed = true;

            if (disposing) {
                if (_form != null) {
                    _form.SizeChanged -= Form_SizeChanged;
                }

                // Editor events are switched off only if the autofiller is still active; the edit
                // object and the event handler are released in any case.
                DeregisterEditObj();
                if (_isActive) {
                    this.SetActive(false);
                }

                // The control handler is removed whether or not the autofiller was active, so no
                // further editor events reach it.
                _pdfControl.OnEvent -= PdfControlOnOnEvent;
            }
        }
    }
}
