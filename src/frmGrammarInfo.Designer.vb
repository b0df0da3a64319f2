<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGrammarInfo
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cboSpeakLang = New System.Windows.Forms.ComboBox()
        Me.lblSpeakLang = New System.Windows.Forms.Label()
        Me.txtSpeakText = New System.Windows.Forms.TextBox()
        Me.cboSpeakPosition = New System.Windows.Forms.ComboBox()
        Me.lblAbbrevs = New System.Windows.Forms.Label()
        Me.txtAbbrevs = New System.Windows.Forms.TextBox()
        Me.txtAbbrevLang = New System.Windows.Forms.TextBox()
        Me.lblAbbrevLang = New System.Windows.Forms.Label()
        Me.lblSpeakPosition = New System.Windows.Forms.Label()
        Me.lblAbbrevType = New System.Windows.Forms.Label()
        Me.cboAbbrevType = New System.Windows.Forms.ComboBox()
        Me.txtAbbrevLangContext = New System.Windows.Forms.TextBox()
        Me.lblAbbrevLangContext = New System.Windows.Forms.Label()
        Me.chkSpeakText = New System.Windows.Forms.CheckBox()
        Me.chkOnlyIfTextInvisible = New System.Windows.Forms.CheckBox()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.lvwInfo = New System.Windows.Forms.ListView()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.cmdSort = New System.Windows.Forms.Button()
        Me.cmdToClipboard = New System.Windows.Forms.Button()
        Me.cmdFromClipboard = New System.Windows.Forms.Button()
        Me.pnlInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(674, 498)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "&Abbrechen§09881§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(570, 498)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 25)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "&OK§09882§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cboSpeakLang
        '
        Me.cboSpeakLang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSpeakLang.BackColor = System.Drawing.SystemColors.Window
        Me.cboSpeakLang.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSpeakLang.DropDownHeight = 400
        Me.cboSpeakLang.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboSpeakLang.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSpeakLang.FormattingEnabled = True
        Me.cboSpeakLang.IntegralHeight = False
        Me.cboSpeakLang.Location = New System.Drawing.Point(164, 35)
        Me.cboSpeakLang.Name = "cboSpeakLang"
        Me.cboSpeakLang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSpeakLang.Size = New System.Drawing.Size(224, 22)
        Me.cboSpeakLang.TabIndex = 3
        '
        'lblSpeakLang
        '
        Me.lblSpeakLang.AutoSize = True
        Me.lblSpeakLang.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSpeakLang.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpeakLang.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSpeakLang.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSpeakLang.Location = New System.Drawing.Point(24, 38)
        Me.lblSpeakLang.Name = "lblSpeakLang"
        Me.lblSpeakLang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSpeakLang.Size = New System.Drawing.Size(133, 14)
        Me.lblSpeakLang.TabIndex = 2
        Me.lblSpeakLang.Text = "Sprache dieses Textes:§09883§"
        '
        'txtSpeakText
        '
        Me.txtSpeakText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpeakText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtSpeakText.Location = New System.Drawing.Point(164, 11)
        Me.txtSpeakText.Name = "txtSpeakText"
        Me.txtSpeakText.Size = New System.Drawing.Size(224, 20)
        Me.txtSpeakText.TabIndex = 1
        '
        'cboSpeakPosition
        '
        Me.cboSpeakPosition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSpeakPosition.BackColor = System.Drawing.SystemColors.Window
        Me.cboSpeakPosition.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSpeakPosition.DropDownHeight = 400
        Me.cboSpeakPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpeakPosition.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboSpeakPosition.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSpeakPosition.FormattingEnabled = True
        Me.cboSpeakPosition.IntegralHeight = False
        Me.cboSpeakPosition.Location = New System.Drawing.Point(164, 87)
        Me.cboSpeakPosition.Name = "cboSpeakPosition"
        Me.cboSpeakPosition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSpeakPosition.Size = New System.Drawing.Size(224, 22)
        Me.cboSpeakPosition.TabIndex = 7
        '
        'lblAbbrevs
        '
        Me.lblAbbrevs.AutoSize = True
        Me.lblAbbrevs.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAbbrevs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAbbrevs.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblAbbrevs.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAbbrevs.Location = New System.Drawing.Point(24, 156)
        Me.lblAbbrevs.Name = "lblAbbrevs"
        Me.lblAbbrevs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAbbrevs.Size = New System.Drawing.Size(122, 14)
        Me.lblAbbrevs.TabIndex = 10
        Me.lblAbbrevs.Text = "Für die Abkürzungen:§09884§"
        '
        'txtAbbrevs
        '
        Me.txtAbbrevs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAbbrevs.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtAbbrevs.Location = New System.Drawing.Point(164, 153)
        Me.txtAbbrevs.Multiline = True
        Me.txtAbbrevs.Name = "txtAbbrevs"
        Me.txtAbbrevs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAbbrevs.Size = New System.Drawing.Size(224, 149)
        Me.txtAbbrevs.TabIndex = 11
        '
        'txtAbbrevLang
        '
        Me.txtAbbrevLang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAbbrevLang.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtAbbrevLang.Location = New System.Drawing.Point(27, 380)
        Me.txtAbbrevLang.Name = "txtAbbrevLang"
        Me.txtAbbrevLang.Size = New System.Drawing.Size(361, 20)
        Me.txtAbbrevLang.TabIndex = 15
        '
        'lblAbbrevLang
        '
        Me.lblAbbrevLang.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblAbbrevLang.AutoSize = True
        Me.lblAbbrevLang.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAbbrevLang.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAbbrevLang.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblAbbrevLang.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAbbrevLang.Location = New System.Drawing.Point(24, 363)
        Me.lblAbbrevLang.Name = "lblAbbrevLang"
        Me.lblAbbrevLang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAbbrevLang.Size = New System.Drawing.Size(278, 14)
        Me.lblAbbrevLang.TabIndex = 14
        Me.lblAbbrevLang.Text = "Diese Abkürzungen gelten nur direkt in den Sprachen:§09885§"
        '
        'lblSpeakPosition
        '
        Me.lblSpeakPosition.AutoSize = True
        Me.lblSpeakPosition.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSpeakPosition.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpeakPosition.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSpeakPosition.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSpeakPosition.Location = New System.Drawing.Point(24, 90)
        Me.lblSpeakPosition.Name = "lblSpeakPosition"
        Me.lblSpeakPosition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSpeakPosition.Size = New System.Drawing.Size(94, 14)
        Me.lblSpeakPosition.TabIndex = 6
        Me.lblSpeakPosition.Text = "Sprechposition:§09886§"
        '
        'lblAbbrevType
        '
        Me.lblAbbrevType.AutoSize = True
        Me.lblAbbrevType.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAbbrevType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAbbrevType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblAbbrevType.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAbbrevType.Location = New System.Drawing.Point(24, 64)
        Me.lblAbbrevType.Name = "lblAbbrevType"
        Me.lblAbbrevType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAbbrevType.Size = New System.Drawing.Size(57, 14)
        Me.lblAbbrevType.TabIndex = 4
        Me.lblAbbrevType.Text = "Texttyp:§09887§"
        '
        'cboAbbrevType
        '
        Me.cboAbbrevType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAbbrevType.BackColor = System.Drawing.SystemColors.Window
        Me.cboAbbrevType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAbbrevType.DropDownHeight = 400
        Me.cboAbbrevType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAbbrevType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboAbbrevType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAbbrevType.FormattingEnabled = True
        Me.cboAbbrevType.IntegralHeight = False
        Me.cboAbbrevType.Location = New System.Drawing.Point(164, 61)
        Me.cboAbbrevType.Name = "cboAbbrevType"
        Me.cboAbbrevType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAbbrevType.Size = New System.Drawing.Size(224, 22)
        Me.cboAbbrevType.TabIndex = 5
        '
        'txtAbbrevLangContext
        '
        Me.txtAbbrevLangContext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAbbrevLangContext.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtAbbrevLangContext.Location = New System.Drawing.Point(27, 337)
        Me.txtAbbrevLangContext.Name = "txtAbbrevLangContext"
        Me.txtAbbrevLangContext.Size = New System.Drawing.Size(361, 20)
        Me.txtAbbrevLangContext.TabIndex = 13
        '
        'lblAbbrevLangContext
        '
        Me.lblAbbrevLangContext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblAbbrevLangContext.AutoSize = True
        Me.lblAbbrevLangContext.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAbbrevLangContext.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAbbrevLangContext.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblAbbrevLangContext.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAbbrevLangContext.Location = New System.Drawing.Point(24, 320)
        Me.lblAbbrevLangContext.Name = "lblAbbrevLangContext"
        Me.lblAbbrevLangContext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAbbrevLangContext.Size = New System.Drawing.Size(347, 14)
        Me.lblAbbrevLangContext.TabIndex = 12
        Me.lblAbbrevLangContext.Text = "Diese Abkürzungen gelten nur im Zusammenhang mit den Sprachen:§09888§"
        '
        'chkSpeakText
        '
        Me.chkSpeakText.AutoSize = True
        Me.chkSpeakText.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSpeakText.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSpeakText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkSpeakText.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSpeakText.Location = New System.Drawing.Point(8, 13)
        Me.chkSpeakText.Name = "chkSpeakText"
        Me.chkSpeakText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSpeakText.Size = New System.Drawing.Size(120, 18)
        Me.chkSpeakText.TabIndex = 0
        Me.chkSpeakText.Text = "Text sprechen:§09889§"
        Me.chkSpeakText.UseVisualStyleBackColor = False
        '
        'chkOnlyIfTextInvisible
        '
        Me.chkOnlyIfTextInvisible.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkOnlyIfTextInvisible.AutoSize = True
        Me.chkOnlyIfTextInvisible.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkOnlyIfTextInvisible.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOnlyIfTextInvisible.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkOnlyIfTextInvisible.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkOnlyIfTextInvisible.Location = New System.Drawing.Point(27, 406)
        Me.chkOnlyIfTextInvisible.Name = "chkOnlyIfTextInvisible"
        Me.chkOnlyIfTextInvisible.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOnlyIfTextInvisible.Size = New System.Drawing.Size(278, 18)
        Me.chkOnlyIfTextInvisible.TabIndex = 16
        Me.chkOnlyIfTextInvisible.Text = "Nur sprechen, wenn die Abkürzung unsichtbar ist§09890§"
        Me.chkOnlyIfTextInvisible.UseVisualStyleBackColor = False
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtComment.Location = New System.Drawing.Point(124, 434)
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComment.Size = New System.Drawing.Size(264, 34)
        Me.txtComment.TabIndex = 18
        '
        'lblComment
        '
        Me.lblComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblComment.AutoSize = True
        Me.lblComment.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComment.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblComment.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblComment.Location = New System.Drawing.Point(24, 437)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComment.Size = New System.Drawing.Size(76, 14)
        Me.lblComment.TabIndex = 17
        Me.lblComment.Text = "Kommentar:§09891§"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLocation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLocation.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLocation.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLocation.Location = New System.Drawing.Point(24, 116)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLocation.Size = New System.Drawing.Size(130, 14)
        Me.lblLocation.TabIndex = 8
        Me.lblLocation.Text = "Gültigkeit / Speicherort:§09892§"
        '
        'cboLocation
        '
        Me.cboLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLocation.BackColor = System.Drawing.SystemColors.Window
        Me.cboLocation.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLocation.DropDownHeight = 400
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboLocation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.IntegralHeight = False
        Me.cboLocation.Location = New System.Drawing.Point(164, 113)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLocation.Size = New System.Drawing.Size(224, 22)
        Me.cboLocation.TabIndex = 9
        '
        'lvwInfo
        '
        Me.lvwInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lvwInfo.FullRowSelect = True
        Me.lvwInfo.GridLines = True
        Me.lvwInfo.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwInfo.HideSelection = False
        Me.lvwInfo.Location = New System.Drawing.Point(20, 23)
        Me.lvwInfo.MultiSelect = False
        Me.lvwInfo.Name = "lvwInfo"
        Me.lvwInfo.Size = New System.Drawing.Size(356, 465)
        Me.lvwInfo.TabIndex = 0
        Me.lvwInfo.UseCompatibleStateImageBehavior = False
        Me.lvwInfo.View = System.Windows.Forms.View.Details
        Me.lvwInfo.VirtualMode = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDelete.Location = New System.Drawing.Point(192, 498)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(80, 25)
        Me.cmdDelete.TabIndex = 3
        Me.cmdDelete.Text = "Löschen§09893§"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdCopy
        '
        Me.cmdCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCopy.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCopy.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCopy.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdCopy.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCopy.Location = New System.Drawing.Point(106, 498)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCopy.Size = New System.Drawing.Size(80, 25)
        Me.cmdCopy.TabIndex = 2
        Me.cmdCopy.Text = "Kopieren§09894§"
        Me.cmdCopy.UseVisualStyleBackColor = False
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAdd.Location = New System.Drawing.Point(20, 498)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(80, 25)
        Me.cmdAdd.TabIndex = 1
        Me.cmdAdd.Text = "Hinzufügen§09895§"
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'pnlInfo
        '
        Me.pnlInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlInfo.Controls.Add(Me.lblLocation)
        Me.pnlInfo.Controls.Add(Me.cboLocation)
        Me.pnlInfo.Controls.Add(Me.txtComment)
        Me.pnlInfo.Controls.Add(Me.lblComment)
        Me.pnlInfo.Controls.Add(Me.chkOnlyIfTextInvisible)
        Me.pnlInfo.Controls.Add(Me.chkSpeakText)
        Me.pnlInfo.Controls.Add(Me.lblAbbrevLangContext)
        Me.pnlInfo.Controls.Add(Me.lblAbbrevType)
        Me.pnlInfo.Controls.Add(Me.cboAbbrevType)
        Me.pnlInfo.Controls.Add(Me.lblSpeakPosition)
        Me.pnlInfo.Controls.Add(Me.txtAbbrevLang)
        Me.pnlInfo.Controls.Add(Me.lblAbbrevLang)
        Me.pnlInfo.Controls.Add(Me.txtAbbrevs)
        Me.pnlInfo.Controls.Add(Me.lblAbbrevs)
        Me.pnlInfo.Controls.Add(Me.cboSpeakPosition)
        Me.pnlInfo.Controls.Add(Me.txtSpeakText)
        Me.pnlInfo.Controls.Add(Me.lblSpeakLang)
        Me.pnlInfo.Controls.Add(Me.cboSpeakLang)
        Me.pnlInfo.Controls.Add(Me.txtAbbrevLangContext)
        Me.pnlInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlInfo.Location = New System.Drawing.Point(382, 12)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(400, 478)
        Me.pnlInfo.TabIndex = 5
        Me.pnlInfo.Visible = False
        '
        'cmdSort
        '
        Me.cmdSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSort.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSort.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdSort.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSort.Location = New System.Drawing.Point(278, 498)
        Me.cmdSort.Name = "cmdSort"
        Me.cmdSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSort.Size = New System.Drawing.Size(80, 25)
        Me.cmdSort.TabIndex = 4
        Me.cmdSort.Text = "Sortieren§09896§"
        Me.cmdSort.UseVisualStyleBackColor = False
        '
        'cmdToClipboard
        '
        Me.cmdToClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdToClipboard.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdToClipboard.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdToClipboard.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdToClipboard.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdToClipboard.Location = New System.Drawing.Point(364, 498)
        Me.cmdToClipboard.Name = "cmdToClipboard"
        Me.cmdToClipboard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdToClipboard.Size = New System.Drawing.Size(80, 25)
        Me.cmdToClipboard.TabIndex = 8
        Me.cmdToClipboard.Text = "Export§09897§"
        Me.cmdToClipboard.UseVisualStyleBackColor = False
        Me.cmdToClipboard.Visible = False
        '
        'cmdFromClipboard
        '
        Me.cmdFromClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdFromClipboard.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdFromClipboard.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFromClipboard.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdFromClipboard.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdFromClipboard.Location = New System.Drawing.Point(450, 498)
        Me.cmdFromClipboard.Name = "cmdFromClipboard"
        Me.cmdFromClipboard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFromClipboard.Size = New System.Drawing.Size(80, 25)
        Me.cmdFromClipboard.TabIndex = 9
        Me.cmdFromClipboard.Text = "Import§09898§"
        Me.cmdFromClipboard.UseVisualStyleBackColor = False
        Me.cmdFromClipboard.Visible = False
        '
        'frmGrammarInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(794, 540)
        Me.Controls.Add(Me.cmdFromClipboard)
        Me.Controls.Add(Me.cmdToClipboard)
        Me.Controls.Add(Me.cmdSort)
        Me.Controls.Add(Me.pnlInfo)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdCopy)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.lvwInfo)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmGrammarInfo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlInfo.ResumeLayout(False)
        Me.pnlInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cboSpeakLang As System.Windows.Forms.ComboBox
    Public WithEvents lblSpeakLang As System.Windows.Forms.Label
    Friend WithEvents txtSpeakText As System.Windows.Forms.TextBox
    Public WithEvents cboSpeakPosition As System.Windows.Forms.ComboBox
    Public WithEvents lblAbbrevs As System.Windows.Forms.Label
    Friend WithEvents txtAbbrevs As System.Windows.Forms.TextBox
    Friend WithEvents txtAbbrevLang As System.Windows.Forms.TextBox
    Public WithEvents lblAbbrevLang As System.Windows.Forms.Label
    Public WithEvents lblSpeakPosition As System.Windows.Forms.Label
    Public WithEvents lblAbbrevType As System.Windows.Forms.Label
    Public WithEvents cboAbbrevType As System.Windows.Forms.ComboBox
    Friend WithEvents txtAbbrevLangContext As System.Windows.Forms.TextBox
    Public WithEvents lblAbbrevLangContext As System.Windows.Forms.Label
    Public WithEvents chkSpeakText As System.Windows.Forms.CheckBox
    Public WithEvents chkOnlyIfTextInvisible As System.Windows.Forms.CheckBox
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Public WithEvents lblComment As System.Windows.Forms.Label
    Public WithEvents lblLocation As System.Windows.Forms.Label
    Public WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lvwInfo As System.Windows.Forms.ListView
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdCopy As System.Windows.Forms.Button
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Public WithEvents cmdSort As System.Windows.Forms.Button
    Public WithEvents cmdToClipboard As System.Windows.Forms.Button
    Public WithEvents cmdFromClipboard As System.Windows.Forms.Button
End Class
