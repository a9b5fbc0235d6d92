Imports ToolKits

''' <summary>
''' Holds one program-wide set of interface texts. The initializers below are the English defaults
''' in force until InitResourceString succeeds. They are also the fallback for any key a language
''' file leaves out.
''' </summary>
Module Resource
    ''' <summary>
    ''' This text is not read from any language file, so this notice always appears in English. That
    ''' still works in the case where no translation could be loaded.
    ''' </summary>
    Private LANGUAGE_FILE_NOT_FOUND = "No language file found , use default language"

#Region " Common setting "
    ''' <summary>
    ''' Being Public members of a Module, these captions and the text fields below are read by plain
    ''' name anywhere in the project. A control that copied a text before InitResourceString ran
    ''' keeps that copy, because reassigning the field later does not change a string already
    ''' assigned to a Text property.
    ''' </summary>
    Public COMMON_BUTTON_OK As String = "OK"
    Public COMMON_BUTTON_CANCEL As String = "Cancel"
#End Region

    ''' <summary>
    ''' Each field from here on is looked up in a language file under a key spelled like its own
    ''' name. The one exception is noted where it is loaded.
    ''' </summary>
    Public DIALOG_SAVE_NEW_NOTE_NAME As String = "Input new note name for:"
    ''' <summary>
    ''' This and DIALOG_SAVE_NEW_NOTE_NAME above both end in a colon, so each reads as a lead-in to
    ''' a name shown after it, and a translation should keep that ending.
    ''' </summary>
    Public DIALOG_SAVE_MOVE_NOTE_NAME As String = "The node name:"
    Public DIALOG_SAVE_TREE_TITLE As String = "Select category you want move to"
    Public DIALOG_DID_NOT_SELECT_CATE = "You did not selected any category,choose one"
    Public DIALOG_SAVE_MOVE_TO_TITLE As String = "Move to"
    Public DIALOG_SAVE_MOVE_TO_WRONG_NODE As String = "You should specify a correct category node to move to"
    Public INPUT_NOTE_NAME As String = "Please input your note name"
    Public INPUT_FIND_WORD As String = "Please input word you want to find"
    Public TITLE_LENGTH_EMPTY As String = "The title can not be empty"
    Public TITLE_LENGTH_TO_LONG As String = "The length of title can not be accepted"
    ''' <summary>
    ''' InitResourceString also uses this value as the caption of its failure notice. After a failed
    ''' first load, that caption is therefore this English default. After a successful earlier load,
    ''' it is the text loaded then.
    ''' </summary>
    Public SOFTWARE_NAME As String = "Notebook.NET beta"
    Public ROOT_NAME As String = "root"
    Public TREE_TITLE As String = "Tree"
    Public FAVOURATE_TITLE As String = "Favourate"
    Public FINDED_TITLE As String = "Finded"
    Public DATA_BASE_ERROR As String = "Data Base error"
    Public NEW_CATE_TITLE As String = "Create New Category"
    Public NEW_CATE_NAME As String = "Input new category name"
    ''' <summary>
    ''' Its text, New Category, reads as a name rather than a prompt, in contrast with NEW_CATE_NAME
    ''' just above; each is translated under its own key.
    ''' </summary>
    Public NEW_CATE_DEFAULT_NAME As String = "New Category"
    Public NEW_CATE_WRONG_PLACE As String = "Can not add to note node"
    Public REMOVE_ROOT As String = "Can not remvoe root node"
    ''' <summary>
    ''' The text begins in lower case with "has been", so it reads as the continuation of something
    ''' placed before it, and a translation needs the same shape to fit.
    ''' </summary>
    Public ASK_FOR_SAVE_MODIFY As String = "has been modified ,you wanna save it?"
    Public SAVE_SELECTED_CATEGORY As String = "Select a category which you want to add new not to it!"
    Public SAVE_FAILED As String = "Save failed!"
    Public RENAME_NOTE_NAME As String = "Write your new name of this note"
    Public RENAME_CATE_NAME As String = "Write your new name of this category"
    Public RENAME_FAILED_EMPTY As String = "Please input correct note name"
    ''' <summary>
    ''' The text ends in a colon with nothing after it, so whatever follows it on screen completes
    ''' the sentence.
    ''' </summary>
    Public RENAME_FAILED_TOO_LONG As String = "Please note name's length less than:"
    Public MOVETO_ERROR As String = "Please specify a node!"
    ''' <summary>
    ''' The text stops with neither an object nor a question mark, so it reads as the start of a
    ''' question that something placed after it completes.
    ''' </summary>
    Public REMOVE_CONFIRM As String = "Do you want remove"
    Public ABOUT_TITLE As String = "About NoteBook.NET"
    Public IMPORT_TITLE As String = "Import"
    Public IMPORT_ERROR As String = "Import Error!"
    Public IMPORT_ERROR_TITLE_EMPTY As String = "The note name can not be empty"
    Public IMPORT_ERROR_TITLE_TOO_LONG As String = "The note name is to long,please rename"
    ''' <summary>
    ''' This uses the file-dialog filter format: descriptions alternate with patterns, separated by
    ''' "|", with ";" between the patterns of one entry. "text(*.txt)|*.txt" is one entry, and the
    ''' first entry offers four patterns at once. A translation must keep description and pattern
    ''' paired, since an odd number of parts makes the dialog's Filter setter throw.
    ''' </summary>
    Public IMPORT_FILTER As String = "All suport type|*.txt;*.htm;*.html;*.xml|text(*.txt)|*.txt|html(*.htm;*.html)|*.htm;*.html|xml(*.xml)|*.xml|*.*|*.*"
    ''' <summary>
    ''' EXPORT_ERROR just below holds an instruction to pick a node rather than a description of a
    ''' failure, though both export texts are loaded under their own names.
    ''' </summary>
    Public EXPORT_TITLE As String = "Export"
    Public EXPORT_ERROR As String = "Please select a node to export"
    Public EXPORT_FILTER As String = ""
    Public NEW_CATE_REPEAT As String = "This category is exist"
    ''' <summary>
    ''' The repair outcome has one text for success and one for failure, each with its own key, so a
    ''' language file that supplies only one leaves the other as it was.
    ''' </summary>
    Public TREE_REPAIR_CATE_OK As String = "Repair OK!"
    Public TREE_REPAIR_CATE_FAILED As String = "Repair failed!"
    Public BACKUP_TITLE As String = "Backup Data"
    Public BACKUP_INFO As String = "Select a backup directory:"
    ''' <summary>
    ''' This text is phrased as a yes-or-no question ending in Retry?, and BACKUP_FILE_EXIST below
    ''' is likewise a question, so translations should keep them answerable that way.
    ''' </summary>
    Public BACKUP_ERROR As String = "Backup Failed! Retry?"
    Public BACKUP_OK As String = "Backup complete"
    Public BACKUP_FILE_EXIST As String = "This file already exists,override or not?"
    Public TREE_SAVE_ERROR = "Save tree failed!"
    ''' <summary>
    ''' This caption is a separate field from SOFTWARE_NAME and has a different default, so
    ''' translating one does not change the other.
    ''' </summary>
    Public SEARCH_DIALOG_TITLE As String = "NoteBook.NET"
    Public SEARCH_COMPLETE As String = "Search complete"
    Public SEARCH_FAILED As String = "No string matched!"
    Public SEARCH_LABEL_SEARCH As String = "Search"
    Public SEARCH_LABEL_CASE_SENSITIVE As String = "Case Sensitive"
    ''' <summary>
    ''' The language-file key is this exact name, WHOLE_WORLD included, so an entry keyed
    ''' SEARCH_LABEL_WHOLE_WORD would not reach this field.
    ''' </summary>
    Public SEARCH_LABEL_WHOLE_WORLD As String = "Whole word only"
    Public SEARCH_LABEL_REG_EXP As String = "Regular expression"
    Public SEARCH_LABEL_CUR_DOC As String = "Current document"
    Public SEARCH_LABEL_ALL_DOC As String = "All opend document"
    Public SEARCH_BTN_SEARCH As String = "Search"
    Public SEARCH_BTN_NEXT As String = "Next"
    ''' <summary>
    ''' As with the other search texts, the key must match this name as written, CLOASE included,
    ''' for a translation to be picked up.
    ''' </summary>
    Public SEARCH_BTN_CLOASE As String = "Close"
    ''' <summary>
    ''' The "&amp;" marks the following letter as the item's keyboard access key, so "E&amp;xit" is
    ''' chosen with X once its menu is open. Translated menu texts need their own "&amp;" to keep a
    ''' shortcut.
    ''' </summary>
    Public MENU_FILE As String = "&File"
    ''' <summary>
    ''' InitMainMenu puts this text on mnuMoveTo, and the marker before M makes M its access key
    ''' within the File menu.
    ''' </summary>
    Public MENU_FILE_MOVE_NODE As String = "&Move Node"
    Public MENU_FILE_DELETE_NODE As String = "&Delete Node"
    Public MENU_FILE_IMPORT As String = "&Import"
    Public MENU_FILE_EXPORT As String = "&Export"
    Public MENU_FILE_EXIT As String = "E&xit"
    Public MENU_VIEW As String = "&View"
    Public MENU_VIEW_TREE As String = "&Tree"
    Public MENU_VIEW_FINDED As String = "&Finded"
    Public MENU_CATE As String = "&Category"
    Public MENU_CATE_NEW_CATE As String = "&New Category"
    ''' <summary>
    ''' Its field and key both read NEMU rather than MENU, so a language file keyed
    ''' MENU_CATE_RENAME_CATE leaves this text untouched. InitMainMenu copies it to mnuRename.
    ''' </summary>
    Public NEMU_CATE_RENAME_CATE As String = "&Rename Category"
    ''' <summary>
    ''' The marker sits before p, so in the Category menu this item answers to P while the rename
    ''' item above answers to R.
    ''' </summary>
    Public MENU_CATE_REPAIR_CATE As String = "Re&pair Category"
    Public MENU_CATE_SORT_CATE As String = "&Sort Category"
    Public MENU_NOTE As String = "&Note"
    Public MENU_NOTE_NEW_NOTE As String = "&New Note"
    ''' <summary>
    ''' The part in brackets is display text only; unlike IMPORT_FILTER, it is not split into file
    ''' patterns.
    ''' </summary>
    Public MENU_NOTE_NEW_NOTE_PLAIN As String = "&Plain Text(*.txt)"
    ''' <summary>
    ''' Here the two patterns are separated by a comma inside the label, which is fine for a
    ''' caption; the pipe and semicolon rules of IMPORT_FILTER concern only filter strings.
    ''' </summary>
    Public MENU_NOTE_NEW_NOTE_HTML As String = "&HTML Text(*.htm,*.html)"
    Public MENU_NOTE_OPEN_NOTE As String = "&Open Note"
    Public MENU_NOTE_RENAME_NOTE As String = "&Rename Note"
    Public MENU_NOTE_ADD_TO_FAVOURATE As String = "&Add To Favourate"
    Public MENU_NOTE_SAVE As String = "&Save"
    ''' <summary>
    ''' The marker before v gives this item the key V, which keeps it apart from Save just above,
    ''' whose key is S.
    ''' </summary>
    Public MENU_NOTE_SAVE_ALL As String = "Sa&ve All"
    Public MENU_NOTE_CLOSE As String = "&Close"
    ''' <summary>
    ''' Close All takes L through its marker, while Close above takes C.
    ''' </summary>
    Public MENU_NOTE_CLOSE_ALL As String = "C&lose All"
    Public MENU_TOOLS As String = "&Tools"
    Public MENU_TOOLS_BACKUP As String = "&Backup"
    Public MENU_TOOLS_SETTING As String = "&Setting"
    Public MENU_ABOUT As String = "&About"
    Public MENU_ABOUT_NOTEBOOK As String = "About &Notebook"
    Public MENU_NOTE_FILTER As String = "&Filter Note"
    ''' <summary>
    ''' Unlike the menu texts, these toolbar captions carry no access-key marker. InitToolBar copies
    ''' them onto the buttons.
    ''' </summary>
    Public TOOLBAR_NEW As String = "New"
    Public TOOLBAR_SAVE As String = "Save"
    Public TOOLBAR_SAVE_ALL As String = "Save All"
    Public TOOLBAR_MOVE_NODE As String = "Move Node"
    ''' <summary>
    ''' The field name says REMOVE while its default text says Delete. It is loaded under the key
    ''' TOOLBAR_REMOVE.
    ''' </summary>
    Public TOOLBAR_REMOVE As String = "Delete"
    Public TOOLBAR_IMPORT As String = "Import"
    Public TOOLBAR_EXPORT As String = "Export"
    Public TOOLBAR_BACKUP As String = "Backup"
    Public TOOLBAR_SETTING As String = "Setting"
    Public TOOLBAR_EXIT As String = "Exit"
    Public SETTING_TITLE As String = "Setting"
    Public SETTING_GENERAL_TITLE As String = "General"
    ''' <summary>
    ''' Inside a VB string literal a doubled quote stands for one quote character, so the displayed
    ''' text ends with click"X".
    ''' </summary>
    Public SETTING_GENERAL_HIDE_WHEN_MIN As String = "Hide main window when click""X"""
    ''' <summary>
    ''' Several general-setting labels, such as this one, are full sentences. Each is a single key
    ''' in the language file, so the whole sentence is translated as one unit.
    ''' </summary>
    Public SETTING_GENERAL_DEL_FILE_AFTER_IMPORT As String = "Delete import file after importing"
    Public SETTING_GENERAL_EXPAND_WHEN_START As String = "Expand last visited category when startup program"
    Public SETTING_GENERAL_CLOSE_WHEN_EXPAND As String = "Close all other expanded category when expand one category"
    Public SETTING_GENERAL_TREE_VIEW As String = "Show tree view"
    Public SETTING_GENERAL_LANGUAGE As String = "Language"
    Public SETTING_GENERAL_CLEAR_TEMP_FILE As String = "Clear temporary file"
    Public SETTING_GENERAL_CLEAR_TEMP_FILE_SUCCESS As String = "Clear temporary file sccessed!"
    Public SETTING_FONT_TITLE As String = "Font"
    Public SETTING_FONT_UI_TITLE As String = "User Interface"
    ''' <summary>
    ''' This and SETTING_FONT_EDITOR_FONT_NAME share the default text Font but have separate keys. A
    ''' language file may word them differently, and it must supply both to translate both.
    ''' </summary>
    Public SETTING_FONT_UI_FONT_NAME As String = "Font"
    Public SETTING_FONT_UI_FONT_SIZE As String = "Size"
    Public SETTING_FONT_EDITOR_TITLE As String = "Text Editor"
    Public SETTING_FONT_EDITOR_FONT_NAME As String = "Font"
    Public SETTING_FONT_EDITOR_FONT_SIZE As String = "Size"
    Public SETTING_FONT_EDITOR_FONT_BOLD As String = "Bold"
    Public SETTING_COLOR_TITLE As String = "Color"
    Public SETTING_COLOR_EDITOR_TITLE As String = "Editor"
    ''' <summary>
    ''' The ForeColor and BackColor defaults recur across the editor, tree and list groups, each
    ''' time in its own field, so one file entry translates only one of them.
    ''' </summary>
    Public SETTING_COLOR_EDITOR_FORE_COLOR As String = "ForeColor"
    Public SETTING_COLOR_EDITOR_BACK_COLOR As String = "BackColor"
    Public SETTING_COLOR_TREE_TITLE As String = "Tree"
    Public SETTING_COLOR_TREE_CATEGORY_COLOR As String = "Category color"
    Public SETTING_COLOR_TREE_NOTE_COLOR As String = "Note color"
    Public SETTING_COLOR_TREE_BACK_COLOR As String = "BackColor"
    Public SETTING_COLOR_LIST_TITLE As String = "List"
    Public SETTING_COLOR_LIST_FORE_COLOR As String = "ForeColor"
    Public SETTING_COLOR_LIST_BACK_COLOR As String = "BackColor"
    Public SETTING_FILTER_TITLE As String = "Filter"
    Public SETTING_FILTER_SET_FILTER As String = "Select filter for html text"
    ''' <summary>
    ''' The angle brackets are plain display text here, naming the tag each filter option refers to.
    ''' </summary>
    Public SETTING_FILTER_FILTER_SCRIPT As String = "Script<script>"
    Public SETTING_FILTER_FILTER_IMAGE As String = "Image<img>"
    Public SETTING_FILTER_FILTER_IFRAME As String = "IFrame<iframe>"
    Public SETTING_FILTER_FILTER_FORM As String = "Form<form>"
    Public SETTING_FILTER_FILTER_OBJECT As String = "Object<object>"
    ''' <summary>
    ''' Unlike the five tag entries above, this option has no tag in angle brackets.
    ''' </summary>
    Public SETTING_FILTER_FILTER_USER_FILTER As String = "User filter"
    Public SETTING_FILTER_FILTER_USER_FILTER_BUTTON_ADD As String = "Add"
    Public SETTING_FILTER_FILTER_USER_FILTER_BUTTON_EDIT As String = "Edit"
    Public SETTING_FILTER_FILTER_USER_FILTER_BUTTON_REMOVE As String = "Remove"
    ''' <summary>
    ''' This is phrased as a question, and the YES and NO texts that follow are its two answers,
    ''' each under its own key.
    ''' </summary>
    Public SETTING_FILTER_FILTER_FILTER_WHEN_IMPORT As String = "Enable filter when importing html file?"
    Public SETTING_FILTER_FILTER_FILTER_WHEN_IMPORT_YES As String = "Yes"
    Public SETTING_FILTER_FILTER_FILTER_WHEN_IMPORT_NO As String = "No"
    ''' <summary>
    ''' These three regex texts are loaded in their own block, ahead of the other settings texts.
    ''' The NEW and EDIT ones read as prompts and the REMOVE one as a confirmation.
    ''' </summary>
    Public SETTING_FILTER_NEW_REGEX As String = "Regular expression of this new filter"
    Public SETTING_FILTER_EDIT_REGEX As String = "Edit reaular expression of this filter"
    Public SETTING_FILTER_REMOVE_REGEX As String = "Do you really want to remove this filter?"
    ''' <summary>
    ''' The name, ID, date, type and length status texts end in a colon, while ROW, COLUMN and the
    ''' changed flag do not. A translation keeps that punctuation only if it writes it itself.
    ''' </summary>
    Public BASE_VIEWER_STATUS_NOTE_NAME As String = "Note name:"
    Public BASE_VIEWER_STATUS_NOTE_ID As String = "Note ID:"
    Public BASE_VIEWER_STATUS_ADD_DATE As String = "Add date:"
    Public BASE_VIEWER_STATUS_MODIFY_DATE As String = "Modify date:"
    Public BASE_VIEWER_STATUS_NOTE_TYPE As String = "Note type:"
    ''' <summary>
    ''' The unit byte is part of the label text itself, so a translation has to carry it.
    ''' </summary>
    Public BASE_VIEWER_STATUS_NOTE_LENGTH As String = "Note length(byte):"
    Public BASE_VIEWER_STATUS_ROW As String = "Row"
    Public BASE_VIEWER_STATUS_COLUMN As String = "Column"
    Public BASE_VIEWER_STATUS_CHANGED_FLAG As String = "Changed"
    ''' <summary>
    ''' These three find-option texts are the last fields that InitResourceString assigns.
    ''' </summary>
    Public PANEL_FIND_OPTION_TITLE As String = "Title"
    Public PANEL_FIND_OPTION_CONTENT As String = "Content"
    Public PANEL_FIND_OPTION_SUB_FOLDERS As String = "Include sub folders"

    ''' <summary>
    ''' Returns the text stored under keyWord in resourceTable, or initialValue when the table has
    ''' no such key. Callers pass the field's current value as initialValue, so an absent key leaves
    ''' that field exactly as it was.
    ''' </summary>
    Private Function GetResourceString(ByVal resourceTable As Hashtable, _
                                  ByVal initialValue As String, _
                                  ByVal keyWord As String) As String
        ' The key is trimmed before lookup, so "TREE_TITLE " and "TREE_TITLE" find the same entry.
        ' A key missing from the Hashtable yields Nothing here, which leads to the fallback
        ' branch.
        Dim retValue As String = resourceTable(keyWord.Trim)
        ' Only Nothing falls back to initialValue. Any value found, even an empty one, replaces
        ' the current text.
        If retValue Is Nothing Then
            ' Example: when the table has no SAVE_FAILED entry, the lookup gives Nothing and this
            ' returns the value passed in, which on a first call is Save failed!.
            Return initialValue
        Else
            ' The value is returned as stored. Nothing here trims it, so spaces around a value
            ' that the file reader kept reach the screen unchanged.
            Return retValue
        End If
    End Function


    ''' <summary>
    ''' Replaces every text in this module with the matching entry from the named UTF-8 language
    ''' file. A field whose key the file lacks keeps its current value. On the first call that value
    ''' is the English default, but on a later call it is the previously loaded language. Calling it
    ''' again with a sparser file therefore mixes two languages rather than restoring English for
    ''' the missing keys.
    ''' </summary>
    Public Sub InitResourceString(ByVal langFileName As String)

        ' This empty table is replaced by the file's contents on the next statement. It only
        ' remains if that read throws, and then it is never used.
        Dim languageHash As New Hashtable
        ' The read and every assignment sit in this one Try. Any exception therefore skips all
        ' later assignments and ends in the notice below, whether it comes from the read, from
        ' indexing a Nothing table or from one lookup.
        Try
            ' The path is LANGUAGE_FILE_PATH, a slash and the trimmed name, so a name of "
            ' de.txt " reads LANGUAGE_FILE_PATH/de.txt. A Nothing name throws here inside the Try,
            ' so it ends in the same message as a missing file.
            languageHash = FileTools.ReadTxtFileToHashTable( _
                                LANGUAGE_FILE_PATH + "/" + langFileName.Trim, "utf-8")

            ' Each assignment reads and writes only its own field, so the order of these lines
            ' carries no meaning. A new text field must be added both to the declarations above
            ' and here, or it never leaves its English default.
            COMMON_BUTTON_OK = GetResourceString(languageHash, COMMON_BUTTON_OK, "COMMON_BUTTON_OK")
            ' Because the assignments run one after another, a failure part way through leaves the
            ' texts above it in the new language and those below it as they were.
            COMMON_BUTTON_CANCEL = GetResourceString(languageHash, COMMON_BUTTON_CANCEL, "COMMON_BUTTON_CANCEL")

            '*****************************************************
            ' NoteBook.vb
            '*****************************************************

            DIALOG_SAVE_NEW_NOTE_NAME = GetResourceString(languageHash, DIALOG_SAVE_NEW_NOTE_NAME, "DIALOG_SAVE_NEW_NOTE_NAME")
            ' Each line passes the field's current value as the fallback, so with an empty table
            ' every field here would simply be assigned its own value again.
            DIALOG_SAVE_MOVE_NOTE_NAME = GetResourceString(languageHash, DIALOG_SAVE_MOVE_NOTE_NAME, "DIALOG_SAVE_MOVE_NOTE_NAME")
            DIALOG_SAVE_TREE_TITLE = GetResourceString(languageHash, DIALOG_SAVE_TREE_TITLE, "DIALOG_SAVE_TREE_TITLE")
            DIALOG_DID_NOT_SELECT_CATE = GetResourceString(languageHash, DIALOG_DID_NOT_SELECT_CATE, "DIALOG_DID_NOT_SELECT_CATE")
            DIALOG_SAVE_MOVE_TO_TITLE = GetResourceString(languageHash, DIALOG_SAVE_MOVE_TO_TITLE, "DIALOG_SAVE_MOVE_TO_TITLE")
            DIALOG_SAVE_MOVE_TO_WRONG_NODE = GetResourceString(languageHash, DIALOG_SAVE_MOVE_TO_WRONG_NODE, "DIALOG_SAVE_MOVE_TO_WRONG_NODE")
            INPUT_NOTE_NAME = GetResourceString(languageHash, INPUT_NOTE_NAME, "INPUT_NOTE_NAME")
            INPUT_FIND_WORD = GetResourceString(languageHash, INPUT_FIND_WORD, "INPUT_FIND_WORD")
            TITLE_LENGTH_EMPTY = GetResourceString(languageHash, TITLE_LENGTH_EMPTY, "TITLE_LENGTH_EMPTY")
            ' The key is TITLE_LENGTH_TO_LONG as spelled, so a language file must use that exact
            ' form.
            TITLE_LENGTH_TO_LONG = GetResourceString(languageHash, TITLE_LENGTH_TO_LONG, "TITLE_LENGTH_TO_LONG")

            '*****************************************************
            ' DataAccess.vb
            '*****************************************************

            SOFTWARE_NAME = GetResourceString(languageHash, SOFTWARE_NAME, "SOFTWARE_NAME")
            ' If the loaded table holds ROOT_NAME with the value Root, the field becomes Root.
            ' Without that key, a first load keeps root.
            ROOT_NAME = GetResourceString(languageHash, ROOT_NAME, "ROOT_NAME")
            ' The key here carries a trailing space. GetResourceString trims keys before lookup,
            ' so the file entry is still matched as TREE_TITLE.
            TREE_TITLE = GetResourceString(languageHash, TREE_TITLE, "TREE_TITLE ")
            ' FAVOURATE_TITLE and FINDED_TITLE are matched under those spellings, which the
            ' language file must reproduce exactly.
            FAVOURATE_TITLE = GetResourceString(languageHash, FAVOURATE_TITLE, "FAVOURATE_TITLE")
            FINDED_TITLE = GetResourceString(languageHash, FINDED_TITLE, "FINDED_TITLE")
            DATA_BASE_ERROR = GetResourceString(languageHash, DATA_BASE_ERROR, "DATA_BASE_ERROR")
            NEW_CATE_TITLE = GetResourceString(languageHash, NEW_CATE_TITLE, "NEW_CATE_TITLE")
            NEW_CATE_NAME = GetResourceString(languageHash, NEW_CATE_NAME, "NEW_CATE_NAME")
            NEW_CATE_DEFAULT_NAME = GetResourceString(languageHash, NEW_CATE_DEFAULT_NAME, "NEW_CATE_DEFAULT_NAME")
            NEW_CATE_WRONG_PLACE = GetResourceString(languageHash, NEW_CATE_WRONG_PLACE, "NEW_CATE_WRONG_PLACE")
            REMOVE_ROOT = GetResourceString(languageHash, REMOVE_ROOT, "REMOVE_ROOT")
            ASK_FOR_SAVE_MODIFY = GetResourceString(languageHash, ASK_FOR_SAVE_MODIFY, "ASK_FOR_SAVE_MODIFY")
            SAVE_SELECTED_CATEGORY = GetResourceString(languageHash, SAVE_SELECTED_CATEGORY, "SAVE_SELECTED_CATEGORY")
            SAVE_FAILED = GetResourceString(languageHash, SAVE_FAILED, "SAVE_FAILED")
            RENAME_NOTE_NAME = GetResourceString(languageHash, RENAME_NOTE_NAME, "RENAME_NOTE_NAME")
            RENAME_CATE_NAME = GetResourceString(languageHash, RENAME_CATE_NAME, "RENAME_CATE_NAME")
            RENAME_FAILED_EMPTY = GetResourceString(languageHash, RENAME_FAILED_EMPTY, "RENAME_FAILED_EMPTY")
            ' Unlike its neighbours, this text is looked up under the key RENAME_FAILED rather
            ' than under its own field name, so a language file must use that key to translate it.
            RENAME_FAILED_TOO_LONG = GetResourceString(languageHash, RENAME_FAILED_TOO_LONG, "RENAME_FAILED")
            ' MOVETO_ERROR and DIALOG_SAVE_MOVE_TO_WRONG_NODE both ask for a node but have
            ' separate keys, so each must be translated on its own.
            MOVETO_ERROR = GetResourceString(languageHash, MOVETO_ERROR, "MOVETO_ERROR")
            REMOVE_CONFIRM = GetResourceString(languageHash, REMOVE_CONFIRM, "REMOVE_CONFIRM")
            ABOUT_TITLE = GetResourceString(languageHash, ABOUT_TITLE, "ABOUT_TITLE")
            IMPORT_TITLE = GetResourceString(languageHash, IMPORT_TITLE, "IMPORT_TITLE")
            IMPORT_ERROR = GetResourceString(languageHash, IMPORT_ERROR, "IMPORT_ERROR")
            IMPORT_ERROR_TITLE_EMPTY = GetResourceString(languageHash, IMPORT_ERROR_TITLE_EMPTY, "IMPORT_ERROR_TITLE_EMPTY")
            IMPORT_ERROR_TITLE_TOO_LONG = GetResourceString(languageHash, IMPORT_ERROR_TITLE_TOO_LONG, "IMPORT_ERROR_TITLE_TOO_LONG")
            ' A translation replaces the entire filter string, patterns included, so the
            ' language-file entry must repeat every pattern and not only the descriptions.
            IMPORT_FILTER = GetResourceString(languageHash, IMPORT_FILTER, "IMPORT_FILTER")
            EXPORT_TITLE = GetResourceString(languageHash, EXPORT_TITLE, "EXPORT_TITLE")
            EXPORT_ERROR = GetResourceString(languageHash, EXPORT_ERROR, "EXPORT_ERROR")
            ' EXPORT_FILTER is refreshed in the same way: whatever the file supplies under this
            ' key replaces the default outright.
            EXPORT_FILTER = GetResourceString(languageHash, EXPORT_FILTER, "EXPORT_FILTER")
            ' These filter texts are refreshed from the file under their own names, in the same
            ' way as the rest.
            FILTER_SCRIPT = GetResourceString(languageHash, FILTER_SCRIPT, "FILTER_SCRIPT")
            FILTER_IMAGE = GetResourceString(languageHash, FILTER_IMAGE, "FILTER_IMAGE")
            FILTER_OBJECT = GetResourceString(languageHash, FILTER_OBJECT, "FILTER_OBJECT")
            FILTER_FORM = GetResourceString(languageHash, FILTER_FORM, "FILTER_FORM")
            FILTER_IFRAME = GetResourceString(languageHash, FILTER_IFRAME, "FILTER_IFRAME")
            FILTER_INPUT = GetResourceString(languageHash, FILTER_INPUT, "FILTER_INPUT")
            NEW_CATE_REPEAT = GetResourceString(languageHash, NEW_CATE_REPEAT, "NEW_CATE_REPEAT")
            TREE_REPAIR_CATE_OK = GetResourceString(languageHash, TREE_REPAIR_CATE_OK, "TREE_REPAIR_CATE_OK")
            TREE_REPAIR_CATE_FAILED = GetResourceString(languageHash, TREE_REPAIR_CATE_FAILED, "TREE_REPAIR_CATE_FAILED")

            '*****************************************************
            ' SettingDialog.vb :setting filter
            '*****************************************************

            SETTING_FILTER_NEW_REGEX = GetResourceString(languageHash, SETTING_FILTER_NEW_REGEX, "SETTING_FILTER_NEW_REGEX")
            SETTING_FILTER_EDIT_REGEX = GetResourceString(languageHash, SETTING_FILTER_EDIT_REGEX, "SETTING_FILTER_EDIT_REGEX")
            SETTING_FILTER_REMOVE_REGEX = GetResourceString(languageHash, SETTING_FILTER_REMOVE_REGEX, "SETTING_FILTER_REMOVE_REGEX")

            '*****************************************************
            ' BackUpDialog.vb :backup data
            '*****************************************************
            BACKUP_TITLE = GetResourceString(languageHash, BACKUP_TITLE, "BACKUP_TITLE")
            BACKUP_INFO = GetResourceString(languageHash, BACKUP_INFO, "BACKUP_INFO")
            BACKUP_ERROR = GetResourceString(languageHash, BACKUP_ERROR, "BACKUP_ERROR")
            BACKUP_OK = GetResourceString(languageHash, BACKUP_OK, "BACKUP_OK")
            ' BACKUP_FILE_EXIST ends the backup group. The Backup menu and toolbar captions are
            ' separate fields with keys of their own, so translating this group does not rename
            ' them.
            BACKUP_FILE_EXIST = GetResourceString(languageHash, BACKUP_FILE_EXIST, "BACKUP_FILE_EXIST")

            '*****************************************************
            ' TreeView.vb
            '*****************************************************
            TREE_SAVE_ERROR = GetResourceString(languageHash, TREE_SAVE_ERROR, "TREE_SAVE_ERROR")


            '*****************************************************
            ' Searcher.vb
            '*****************************************************

            SEARCH_DIALOG_TITLE = GetResourceString(languageHash, SEARCH_DIALOG_TITLE, "SEARCH_DIALOG_TITLE")
            SEARCH_COMPLETE = GetResourceString(languageHash, SEARCH_COMPLETE, "SEARCH_COMPLETE")
            SEARCH_FAILED = GetResourceString(languageHash, SEARCH_FAILED, "SEARCH_FAILED")
            SEARCH_LABEL_SEARCH = GetResourceString(languageHash, SEARCH_LABEL_SEARCH, "SEARCH_LABEL_SEARCH")
            SEARCH_LABEL_CASE_SENSITIVE = GetResourceString(languageHash, SEARCH_LABEL_CASE_SENSITIVE, "SEARCH_LABEL_CASE_SENSITIVE")
            SEARCH_LABEL_WHOLE_WORLD = GetResourceString(languageHash, SEARCH_LABEL_WHOLE_WORLD, "SEARCH_LABEL_WHOLE_WORLD")
            SEARCH_LABEL_REG_EXP = GetResourceString(languageHash, SEARCH_LABEL_REG_EXP, "SEARCH_LABEL_REG_EXP")
            SEARCH_LABEL_CUR_DOC = GetResourceString(languageHash, SEARCH_LABEL_CUR_DOC, "SEARCH_LABEL_CUR_DOC")
            SEARCH_LABEL_ALL_DOC = GetResourceString(languageHash, SEARCH_LABEL_ALL_DOC, "SEARCH_LABEL_ALL_DOC")
            SEARCH_BTN_SEARCH = GetResourceString(languageHash, SEARCH_BTN_SEARCH, "SEARCH_BTN_SEARCH")
            SEARCH_BTN_NEXT = GetResourceString(languageHash, SEARCH_BTN_NEXT, "SEARCH_BTN_NEXT")
            SEARCH_BTN_CLOASE = GetResourceString(languageHash, SEARCH_BTN_CLOASE, "SEARCH_BTN_CLOASE")

            '*****************************************************
            ' Main menu
            '*****************************************************

            MENU_FILE = GetResourceString(languageHash, MENU_FILE, "MENU_FILE")
            MENU_FILE_MOVE_NODE = GetResourceString(languageHash, MENU_FILE_MOVE_NODE, "MENU_FILE_MOVE_NODE")
            MENU_FILE_DELETE_NODE = GetResourceString(languageHash, MENU_FILE_DELETE_NODE, "MENU_FILE_DELETE_NODE")
            MENU_FILE_IMPORT = GetResourceString(languageHash, MENU_FILE_IMPORT, "MENU_FILE_IMPORT")
            MENU_FILE_EXPORT = GetResourceString(languageHash, MENU_FILE_EXPORT, "MENU_FILE_EXPORT")
            MENU_FILE_EXIT = GetResourceString(languageHash, MENU_FILE_EXIT, "MENU_FILE_EXIT")

            MENU_VIEW = GetResourceString(languageHash, MENU_VIEW, "MENU_VIEW")
            MENU_VIEW_TREE = GetResourceString(languageHash, MENU_VIEW_TREE, "MENU_VIEW_TREE")
            MENU_VIEW_FINDED = GetResourceString(languageHash, MENU_VIEW_FINDED, "MENU_VIEW_FINDED")

            MENU_CATE = GetResourceString(languageHash, MENU_CATE, "MENU_CATE")
            MENU_CATE_NEW_CATE = GetResourceString(languageHash, MENU_CATE_NEW_CATE, "MENU_CATE_NEW_CATE")
            NEMU_CATE_RENAME_CATE = GetResourceString(languageHash, NEMU_CATE_RENAME_CATE, "NEMU_CATE_RENAME_CATE")
            MENU_CATE_REPAIR_CATE = GetResourceString(languageHash, MENU_CATE_REPAIR_CATE, "MENU_CATE_REPAIR_CATE")
            MENU_CATE_SORT_CATE = GetResourceString(languageHash, MENU_CATE_SORT_CATE, "MENU_CATE_SORT_CATE")

            MENU_NOTE = GetResourceString(languageHash, MENU_NOTE, "MENU_NOTE")
            MENU_NOTE_NEW_NOTE = GetResourceString(languageHash, MENU_NOTE_NEW_NOTE, "MENU_NOTE_NEW_NOTE")
            MENU_NOTE_NEW_NOTE_PLAIN = GetResourceString(languageHash, MENU_NOTE_NEW_NOTE_PLAIN, "MENU_NOTE_NEW_NOTE_PLAIN")
            MENU_NOTE_NEW_NOTE_HTML = GetResourceString(languageHash, MENU_NOTE_NEW_NOTE_HTML, "MENU_NOTE_NEW_NOTE_HTML")
            MENU_NOTE_OPEN_NOTE = GetResourceString(languageHash, MENU_NOTE_OPEN_NOTE, "MENU_NOTE_OPEN_NOTE")
            MENU_NOTE_RENAME_NOTE = GetResourceString(languageHash, MENU_NOTE_RENAME_NOTE, "MENU_NOTE_RENAME_NOTE")
            MENU_NOTE_ADD_TO_FAVOURATE = GetResourceString(languageHash, MENU_NOTE_ADD_TO_FAVOURATE, "MENU_NOTE_ADD_TO_FAVOURATE")
            MENU_NOTE_SAVE = GetResourceString(languageHash, MENU_NOTE_SAVE, "MENU_NOTE_SAVE")
            MENU_NOTE_SAVE_ALL = GetResourceString(languageHash, MENU_NOTE_SAVE_ALL, "MENU_NOTE_SAVE_ALL")
            MENU_NOTE_CLOSE = GetResourceString(languageHash, MENU_NOTE_CLOSE, "MENU_NOTE_CLOSE")
            MENU_NOTE_CLOSE_ALL = GetResourceString(languageHash, MENU_NOTE_CLOSE_ALL, "MENU_NOTE_CLOSE_ALL")

            MENU_TOOLS = GetResourceString(languageHash, MENU_TOOLS, "MENU_TOOLS")
            MENU_TOOLS_BACKUP = GetResourceString(languageHash, MENU_TOOLS_BACKUP, "MENU_TOOLS_BACKUP")
            MENU_TOOLS_SETTING = GetResourceString(languageHash, MENU_TOOLS_SETTING, "MENU_TOOLS_SETTING")

            MENU_ABOUT = GetResourceString(languageHash, MENU_ABOUT, "MENU_ABOUT")
            MENU_ABOUT_NOTEBOOK = GetResourceString(languageHash, MENU_ABOUT_NOTEBOOK, "MENU_ABOUT_NOTEBOOK")

            MENU_NOTE_FILTER = GetResourceString(languageHash, MENU_NOTE_FILTER, "MENU_NOTE_FILTER")

            '*****************************************************
            ' ToolBar
            '*****************************************************

            TOOLBAR_NEW = GetResourceString(languageHash, TOOLBAR_NEW, "TOOLBAR_NEW")
            TOOLBAR_SAVE = GetResourceString(languageHash, TOOLBAR_SAVE, "TOOLBAR_SAVE")
            TOOLBAR_SAVE_ALL = GetResourceString(languageHash, TOOLBAR_SAVE_ALL, "TOOLBAR_SAVE_ALL")
            TOOLBAR_MOVE_NODE = GetResourceString(languageHash, TOOLBAR_MOVE_NODE, "TOOLBAR_MOVE_NODE")
            TOOLBAR_REMOVE = GetResourceString(languageHash, TOOLBAR_REMOVE, "TOOLBAR_REMOVE")
            TOOLBAR_IMPORT = GetResourceString(languageHash, TOOLBAR_IMPORT, "TOOLBAR_IMPORT")
            TOOLBAR_EXPORT = GetResourceString(languageHash, TOOLBAR_EXPORT, "TOOLBAR_EXPORT")
            TOOLBAR_BACKUP = GetResourceString(languageHash, TOOLBAR_BACKUP, "TOOLBAR_BACKUP")
            TOOLBAR_SETTING = GetResourceString(languageHash, TOOLBAR_SETTING, "TOOLBAR_SETTING")
            TOOLBAR_EXIT = GetResourceString(languageHash, TOOLBAR_EXIT, "TOOLBAR_EXIT")

            '*****************************************************
            ' Setting dialog
            '*****************************************************

            SETTING_TITLE = GetResourceString(languageHash, SETTING_TITLE, "SETTING_TITLE")

            SETTING_GENERAL_TITLE = GetResourceString(languageHash, SETTING_GENERAL_TITLE, "SETTING_GENERAL_TITLE")
            ' The value loaded for this key replaces the whole text, including the click"X" part,
            ' so a translation must supply its own quoting.
            SETTING_GENERAL_HIDE_WHEN_MIN = GetResourceString(languageHash, SETTING_GENERAL_HIDE_WHEN_MIN, "SETTING_GENERAL_HIDE_WHEN_MIN")
            SETTING_GENERAL_DEL_FILE_AFTER_IMPORT = GetResourceString(languageHash, SETTING_GENERAL_DEL_FILE_AFTER_IMPORT, "SETTING_GENERAL_DEL_FILE_AFTER_IMPORT")
            SETTING_GENERAL_EXPAND_WHEN_START = GetResourceString(languageHash, SETTING_GENERAL_EXPAND_WHEN_START, "SETTING_GENERAL_EXPAND_WHEN_START")
            SETTING_GENERAL_CLOSE_WHEN_EXPAND = GetResourceString(languageHash, SETTING_GENERAL_CLOSE_WHEN_EXPAND, "SETTING_GENERAL_CLOSE_WHEN_EXPAND")
            SETTING_GENERAL_TREE_VIEW = GetResourceString(languageHash, SETTING_GENERAL_TREE_VIEW, "SETTING_GENERAL_TREE_VIEW")
            SETTING_GENERAL_LANGUAGE = GetResourceString(languageHash, SETTING_GENERAL_LANGUAGE, "SETTING_GENERAL_LANGUAGE")
            SETTING_GENERAL_CLEAR_TEMP_FILE = GetResourceString(languageHash, SETTING_GENERAL_CLEAR_TEMP_FILE, "SETTING_GENERAL_CLEAR_TEMP_FILE")
            SETTING_GENERAL_CLEAR_TEMP_FILE_SUCCESS = GetResourceString(languageHash, SETTING_GENERAL_CLEAR_TEMP_FILE_SUCCESS, "SETTING_GENERAL_CLEAR_TEMP_FILE_SUCCESS")

            ' The UI and editor font groups each have their own FONT_NAME and FONT_SIZE keys, four
            ' in all, even where their English defaults match.
            SETTING_FONT_TITLE = GetResourceString(languageHash, SETTING_FONT_TITLE, "SETTING_FONT_TITLE")
            SETTING_FONT_UI_TITLE = GetResourceString(languageHash, SETTING_FONT_UI_TITLE, "SETTING_FONT_UI_TITLE")
            SETTING_FONT_UI_FONT_NAME = GetResourceString(languageHash, SETTING_FONT_UI_FONT_NAME, "SETTING_FONT_UI_FONT_NAME")
            SETTING_FONT_UI_FONT_SIZE = GetResourceString(languageHash, SETTING_FONT_UI_FONT_SIZE, "SETTING_FONT_UI_FONT_SIZE")
            SETTING_FONT_EDITOR_TITLE = GetResourceString(languageHash, SETTING_FONT_EDITOR_TITLE, "SETTING_FONT_EDITOR_TITLE")
            SETTING_FONT_EDITOR_FONT_NAME = GetResourceString(languageHash, SETTING_FONT_EDITOR_FONT_NAME, "SETTING_FONT_EDITOR_FONT_NAME")
            SETTING_FONT_EDITOR_FONT_SIZE = GetResourceString(languageHash, SETTING_FONT_EDITOR_FONT_SIZE, "SETTING_FONT_EDITOR_FONT_SIZE")
            SETTING_FONT_EDITOR_FONT_BOLD = GetResourceString(languageHash, SETTING_FONT_EDITOR_FONT_BOLD, "SETTING_FONT_EDITOR_FONT_BOLD")

            SETTING_COLOR_TITLE = GetResourceString(languageHash, SETTING_COLOR_TITLE, "SETTING_COLOR_TITLE")
            SETTING_COLOR_EDITOR_TITLE = GetResourceString(languageHash, SETTING_COLOR_EDITOR_TITLE, "SETTING_COLOR_EDITOR_TITLE")
            SETTING_COLOR_EDITOR_FORE_COLOR = GetResourceString(languageHash, SETTING_COLOR_EDITOR_FORE_COLOR, "SETTING_COLOR_EDITOR_FORE_COLOR")
            SETTING_COLOR_EDITOR_BACK_COLOR = GetResourceString(languageHash, SETTING_COLOR_EDITOR_BACK_COLOR, "SETTING_COLOR_EDITOR_BACK_COLOR")
            SETTING_COLOR_TREE_TITLE = GetResourceString(languageHash, SETTING_COLOR_TREE_TITLE, "SETTING_COLOR_TREE_TITLE")
            SETTING_COLOR_TREE_CATEGORY_COLOR = GetResourceString(languageHash, SETTING_COLOR_TREE_CATEGORY_COLOR, "SETTING_COLOR_TREE_CATEGORY_COLOR")
            SETTING_COLOR_TREE_NOTE_COLOR = GetResourceString(languageHash, SETTING_COLOR_TREE_NOTE_COLOR, "SETTING_COLOR_TREE_NOTE_COLOR")
            SETTING_COLOR_TREE_BACK_COLOR = GetResourceString(languageHash, SETTING_COLOR_TREE_BACK_COLOR, "SETTING_COLOR_TREE_BACK_COLOR")
            SETTING_COLOR_LIST_TITLE = GetResourceString(languageHash, SETTING_COLOR_LIST_TITLE, "SETTING_COLOR_LIST_TITLE")
            SETTING_COLOR_LIST_FORE_COLOR = GetResourceString(languageHash, SETTING_COLOR_LIST_FORE_COLOR, "SETTING_COLOR_LIST_FORE_COLOR")
            SETTING_COLOR_LIST_BACK_COLOR = GetResourceString(languageHash, SETTING_COLOR_LIST_BACK_COLOR, "SETTING_COLOR_LIST_BACK_COLOR")

            ' The filter-page labels loaded here are distinct from the FILTER_ texts assigned
            ' higher up, and each set is looked up under its own keys.
            SETTING_FILTER_TITLE = GetResourceString(languageHash, SETTING_FILTER_TITLE, "SETTING_FILTER_TITLE")
            SETTING_FILTER_SET_FILTER = GetResourceString(languageHash, SETTING_FILTER_SET_FILTER, "SETTING_FILTER_SET_FILTER")
            SETTING_FILTER_FILTER_SCRIPT = GetResourceString(languageHash, SETTING_FILTER_FILTER_SCRIPT, "SETTING_FILTER_FILTER_SCRIPT")
            SETTING_FILTER_FILTER_IMAGE = GetResourceString(languageHash, SETTING_FILTER_FILTER_IMAGE, "SETTING_FILTER_FILTER_IMAGE")
            SETTING_FILTER_FILTER_IFRAME = GetResourceString(languageHash, SETTING_FILTER_FILTER_IFRAME, "SETTING_FILTER_FILTER_IFRAME")
            SETTING_FILTER_FILTER_FORM = GetResourceString(languageHash, SETTING_FILTER_FILTER_FORM, "SETTING_FILTER_FILTER_FORM")
            SETTING_FILTER_FILTER_OBJECT = GetResourceString(languageHash, SETTING_FILTER_FILTER_OBJECT, "SETTING_FILTER_FILTER_OBJECT")
            SETTING_FILTER_FILTER_USER_FILTER = GetResourceString(languageHash, SETTING_FILTER_FILTER_USER_FILTER, "SETTING_FILTER_FILTER_USER_FILTER")
            SETTING_FILTER_FILTER_USER_FILTER_BUTTON_ADD = GetResourceString(languageHash, SETTING_FILTER_FILTER_USER_FILTER_BUTTON_ADD, "SETTING_FILTER_FILTER_USER_FILTER_BUTTON_ADD")
            SETTING_FILTER_FILTER_USER_FILTER_BUTTON_EDIT = GetResourceString(languageHash, SETTING_FILTER_FILTER_USER_FILTER_BUTTON_EDIT, "SETTING_FILTER_FILTER_USER_FILTER_BUTTON_EDIT")
            SETTING_FILTER_FILTER_USER_FILTER_BUTTON_REMOVE = GetResourceString(languageHash, SETTING_FILTER_FILTER_USER_FILTER_BUTTON_REMOVE, "SETTING_FILTER_FILTER_USER_FILTER_BUTTON_REMOVE")
            ' The question and its YES and NO answers are three keys. A file that translates the
            ' question alone shows it with English answers on a first load.
            SETTING_FILTER_FILTER_FILTER_WHEN_IMPORT = GetResourceString(languageHash, SETTING_FILTER_FILTER_FILTER_WHEN_IMPORT, "SETTING_FILTER_FILTER_FILTER_WHEN_IMPORT")
            SETTING_FILTER_FILTER_FILTER_WHEN_IMPORT_YES = GetResourceString(languageHash, SETTING_FILTER_FILTER_FILTER_WHEN_IMPORT_YES, "SETTING_FILTER_FILTER_FILTER_WHEN_IMPORT_YES")
            SETTING_FILTER_FILTER_FILTER_WHEN_IMPORT_NO = GetResourceString(languageHash, SETTING_FILTER_FILTER_FILTER_WHEN_IMPORT_NO, "SETTING_FILTER_FILTER_FILTER_WHEN_IMPORT_NO")

            '*****************************************************
            ' BaseViewer
            '*****************************************************

            BASE_VIEWER_STATUS_NOTE_NAME = GetResourceString(languageHash, BASE_VIEWER_STATUS_NOTE_NAME, "BASE_VIEWER_STATUS_NOTE_NAME")
            BASE_VIEWER_STATUS_NOTE_ID = GetResourceString(languageHash, BASE_VIEWER_STATUS_NOTE_ID, "BASE_VIEWER_STATUS_NOTE_ID")
            BASE_VIEWER_STATUS_ADD_DATE = GetResourceString(languageHash, BASE_VIEWER_STATUS_ADD_DATE, "BASE_VIEWER_STATUS_ADD_DATE")
            BASE_VIEWER_STATUS_MODIFY_DATE = GetResourceString(languageHash, BASE_VIEWER_STATUS_MODIFY_DATE, "BASE_VIEWER_STATUS_MODIFY_DATE")
            BASE_VIEWER_STATUS_NOTE_TYPE = GetResourceString(languageHash, BASE_VIEWER_STATUS_NOTE_TYPE, "BASE_VIEWER_STATUS_NOTE_TYPE")
            BASE_VIEWER_STATUS_NOTE_LENGTH = GetResourceString(languageHash, BASE_VIEWER_STATUS_NOTE_LENGTH, "BASE_VIEWER_STATUS_NOTE_LENGTH")
            BASE_VIEWER_STATUS_ROW = GetResourceString(languageHash, BASE_VIEWER_STATUS_ROW, "BASE_VIEWER_STATUS_ROW")
            BASE_VIEWER_STATUS_COLUMN = GetResourceString(languageHash, BASE_VIEWER_STATUS_COLUMN, "BASE_VIEWER_STATUS_COLUMN")
            BASE_VIEWER_STATUS_CHANGED_FLAG = GetResourceString(languageHash, BASE_VIEWER_STATUS_CHANGED_FLAG, "BASE_VIEWER_STATUS_CHANGED_FLAG")

            '*****************************************************
            ' Find option panel
            '*****************************************************

            PANEL_FIND_OPTION_TITLE = GetResourceString(languageHash, PANEL_FIND_OPTION_TITLE, "PANEL_FIND_OPTION_TITLE")
            PANEL_FIND_OPTION_CONTENT = GetResourceString(languageHash, PANEL_FIND_OPTION_CONTENT, "PANEL_FIND_OPTION_CONTENT")
            ' This is the final assignment in the Try. Once it runs, the load has completed
            ' without the notice being shown.
            PANEL_FIND_OPTION_SUB_FOLDERS = GetResourceString(languageHash, PANEL_FIND_OPTION_SUB_FOLDERS, "PANEL_FIND_OPTION_SUB_FOLDERS")
        Catch e As Exception
            ' The message itself is not loaded from the language file. The caption uses
            ' SOFTWARE_NAME as it stands at the moment of the failure, which after a failed read
            ' is the value from before this call.
            MsgBox(LANGUAGE_FILE_NOT_FOUND, , SOFTWARE_NAME)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current menu texts onto the main window's menu items. It reads whatever the
    ''' fields hold at the time, so it must run after InitResourceString or the items show the
    ''' English defaults. Only the Text property of each item changes.
    ''' </summary>
    Public Sub InitMainMenu(ByVal mainForm As NoteBook)
        ' With evaluates mainForm once. If it is Nothing, the first member access throws and no
        ' menu text changes.
        With mainForm
            ' In a top-level caption, the access-key marker lets the menu open with Alt and that
            ' letter, so a translated text without a marker loses that shortcut.
            .mnuFile.Text = MENU_FILE
            .mnuMoveTo.Text = MENU_FILE_MOVE_NODE
            .mnuDelete.Text = MENU_FILE_DELETE_NODE
            .mnuImport.Text = MENU_FILE_IMPORT
            .mnuExport.Text = MENU_FILE_EXPORT
            .mnuExit.Text = MENU_FILE_EXIT

            .mnuView.Text = MENU_VIEW
            .mnuViewTree.Text = MENU_VIEW_TREE
            ' MenuItem3 is the item that receives the Finded view text, alongside mnuViewTree in
            ' the View group.
            .MenuItem3.Text = MENU_VIEW_FINDED

            .mnuCategory.Text = MENU_CATE
            .mnuNewCate.Text = MENU_CATE_NEW_CATE
            ' mnuRename gets the rename-category text, while the note rename text goes to
            ' mnuRenameNote further down, so the two rename items stay distinct.
            .mnuRename.Text = NEMU_CATE_RENAME_CATE
            .mnuRepair.Text = MENU_CATE_REPAIR_CATE
            .mnuCateSort.Text = MENU_CATE_SORT_CATE

            .mnuNote.Text = MENU_NOTE
            .mnuNewNote.Text = MENU_NOTE_NEW_NOTE
            ' mnuNewPlain and mnuNewHtml receive the two note-type texts, next to mnuNewNote.
            .mnuNewPlain.Text = MENU_NOTE_NEW_NOTE_PLAIN
            .mnuNewHtml.Text = MENU_NOTE_NEW_NOTE_HTML
            .mnuOpenNote.Text = MENU_NOTE_OPEN_NOTE
            .mnuRenameNote.Text = MENU_NOTE_RENAME_NOTE
            .mnuAddToFav.Text = MENU_NOTE_ADD_TO_FAVOURATE
            .mnuSave.Text = MENU_NOTE_SAVE
            .mnuSaveAll.Text = MENU_NOTE_SAVE_ALL
            .mnuClose.Text = MENU_NOTE_CLOSE
            .mnuCloseAll.Text = MENU_NOTE_CLOSE_ALL

            .mnuTools.Text = MENU_TOOLS
            .mnuBackup.Text = MENU_TOOLS_BACKUP
            .mnuSetting.Text = MENU_TOOLS_SETTING

            .mnuAbout.Text = MENU_ABOUT
            ' mnuAboutMe takes the text whose default is About Notebook.
            .mnuAboutMe.Text = MENU_ABOUT_NOTEBOOK
        End With
    End Sub

    ''' <summary>
    ''' Does for the toolbar buttons what InitMainMenu does for the menus. Loaded texts only appear
    ''' when this runs after InitResourceString.
    ''' </summary>
    Public Sub InitToolBar(ByVal mainForm As NoteBook)
        ' As in InitMainMenu, a Nothing form makes the first access inside this With throw before
        ' any button changes.
        With mainForm
            .tbbNew.Text = TOOLBAR_NEW
            .tbbSave.Text = TOOLBAR_SAVE
            .tbbSaveAll.Text = TOOLBAR_SAVE_ALL
            .tbbMoveTo.Text = TOOLBAR_MOVE_NODE
            ' Here the button is tbbDelete while the field is TOOLBAR_REMOVE, so the button and
            ' field names do not match.
            .tbbDelete.Text = TOOLBAR_REMOVE
            .tbbImport.Text = TOOLBAR_IMPORT
            .tbbExport.Text = TOOLBAR_EXPORT
            .tbbBackup.Text = TOOLBAR_BACKUP
            .tbbSetting.Text = TOOLBAR_SETTING
            ' The last button set is tbbExit, and this method changes only the Text of the buttons
            ' it names.
            .tbbExit.Text = TOOLBAR_EXIT
        End With

    End Sub

End Module
