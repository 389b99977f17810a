<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBirthdayMessenger
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InDateispeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgrammMitWindowsstartenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EintraglöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LetzteWocheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Nächste2WochenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.calView = New System.Windows.Forms.MonthCalendar()
        Me.rtbAdditional = New System.Windows.Forms.RichTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtPreName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstNames = New System.Windows.Forms.ListBox()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.OptionenToolStripMenuItem, Me.EintraglöschenToolStripMenuItem, Me.AnzeigenToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(744, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InDateispeichernToolStripMenuItem, Me.ToolStripMenuItem1, Me.BeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = "&Datei"
        '
        'InDateispeichernToolStripMenuItem
        '
        Me.InDateispeichernToolStripMenuItem.Name = "InDateispeichernToolStripMenuItem"
        Me.InDateispeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.InDateispeichernToolStripMenuItem.Text = "In Datei &speichern"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(165, 6)
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.BeendenToolStripMenuItem.Text = "&Beenden"
        '
        'OptionenToolStripMenuItem
        '
        Me.OptionenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProgrammMitWindowsstartenToolStripMenuItem})
        Me.OptionenToolStripMenuItem.Name = "OptionenToolStripMenuItem"
        Me.OptionenToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OptionenToolStripMenuItem.Text = "&Optionen"
        '
        'ProgrammMitWindowsstartenToolStripMenuItem
        '
        Me.ProgrammMitWindowsstartenToolStripMenuItem.Name = "ProgrammMitWindowsstartenToolStripMenuItem"
        Me.ProgrammMitWindowsstartenToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.ProgrammMitWindowsstartenToolStripMenuItem.Text = "Programm mit Windows &starten"
        '
        'EintraglöschenToolStripMenuItem
        '
        Me.EintraglöschenToolStripMenuItem.Name = "EintraglöschenToolStripMenuItem"
        Me.EintraglöschenToolStripMenuItem.ShortcutKeyDisplayString = "Entf"
        Me.EintraglöschenToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.EintraglöschenToolStripMenuItem.Size = New System.Drawing.Size(100, 20)
        Me.EintraglöschenToolStripMenuItem.Text = "Eintrag &löschen"
        '
        'AnzeigenToolStripMenuItem
        '
        Me.AnzeigenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LetzteWocheToolStripMenuItem, Me.Nächste2WochenToolStripMenuItem})
        Me.AnzeigenToolStripMenuItem.Name = "AnzeigenToolStripMenuItem"
        Me.AnzeigenToolStripMenuItem.Size = New System.Drawing.Size(68, 20)
        Me.AnzeigenToolStripMenuItem.Text = "&Anzeigen"
        '
        'LetzteWocheToolStripMenuItem
        '
        Me.LetzteWocheToolStripMenuItem.Name = "LetzteWocheToolStripMenuItem"
        Me.LetzteWocheToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.LetzteWocheToolStripMenuItem.Text = "&Letzte Woche"
        '
        'Nächste2WochenToolStripMenuItem
        '
        Me.Nächste2WochenToolStripMenuItem.Name = "Nächste2WochenToolStripMenuItem"
        Me.Nächste2WochenToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.Nächste2WochenToolStripMenuItem.Text = "&Nächste 2 Wochen"
        '
        'calView
        '
        Me.calView.BackColor = System.Drawing.SystemColors.Window
        Me.calView.CalendarDimensions = New System.Drawing.Size(4, 1)
        Me.calView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.calView.Location = New System.Drawing.Point(10, 33)
        Me.calView.MaxSelectionCount = 1
        Me.calView.Name = "calView"
        Me.calView.TabIndex = 1
        '
        'rtbAdditional
        '
        Me.rtbAdditional.Location = New System.Drawing.Point(7, 240)
        Me.rtbAdditional.Multiline = False
        Me.rtbAdditional.Name = "rtbAdditional"
        Me.rtbAdditional.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbAdditional.Size = New System.Drawing.Size(728, 38)
        Me.rtbAdditional.TabIndex = 19
        Me.rtbAdditional.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 224)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Zusätzliche Information"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(324, 201)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(207, 20)
        Me.txtName.TabIndex = 17
        '
        'txtPreName
        '
        Me.txtPreName.Location = New System.Drawing.Point(62, 201)
        Me.txtPreName.Name = "txtPreName"
        Me.txtPreName.Size = New System.Drawing.Size(191, 20)
        Me.txtPreName.TabIndex = 16
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(259, 204)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Nachname"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 204)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Vorname"
        '
        'lstNames
        '
        Me.lstNames.FormattingEnabled = True
        Me.lstNames.Location = New System.Drawing.Point(564, 201)
        Me.lstNames.Name = "lstNames"
        Me.lstNames.Size = New System.Drawing.Size(170, 30)
        Me.lstNames.TabIndex = 21
        '
        'frmBirthdayMessenger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 288)
        Me.Controls.Add(Me.lstNames)
        Me.Controls.Add(Me.rtbAdditional)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtPreName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.calView)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmBirthdayMessenger"
        Me.Text = "Geburtstage    V.0.9.0.0"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgrammMitWindowsstartenToolStripMenuItem As _
        System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents calView As System.Windows.Forms.MonthCalendar
    Friend WithEvents rtbAdditional As System.Windows.Forms.RichTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtPreName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents EintraglöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InDateispeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnzeigenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LetzteWocheToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Nächste2WochenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstNames As System.Windows.Forms.ListBox

End Class
