<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.btn_Seach = New System.Windows.Forms.Button
        Me.txt_SeachWords = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmb_NumberOfResults = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.rdb_AnyWord = New System.Windows.Forms.RadioButton
        Me.rdb_AllWord = New System.Windows.Forms.RadioButton
        Me.btn_ValtaRixWebSite = New System.Windows.Forms.Button
        Me.btn_About = New System.Windows.Forms.Button
        Me.btn_Exit = New System.Windows.Forms.Button
        Me.wbr_Search = New System.Windows.Forms.WebBrowser
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_Seach
        '
        Me.btn_Seach.Location = New System.Drawing.Point(463, 14)
        Me.btn_Seach.Name = "btn_Seach"
        Me.btn_Seach.Size = New System.Drawing.Size(132, 87)
        Me.btn_Seach.TabIndex = 0
        Me.btn_Seach.Text = "Search"
        Me.btn_Seach.UseVisualStyleBackColor = True
        '
        'txt_SeachWords
        '
        Me.txt_SeachWords.Location = New System.Drawing.Point(21, 34)
        Me.txt_SeachWords.Name = "txt_SeachWords"
        Me.txt_SeachWords.Size = New System.Drawing.Size(302, 20)
        Me.txt_SeachWords.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Enter the search words"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(337, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Number of results"
        '
        'cmb_NumberOfResults
        '
        Me.cmb_NumberOfResults.DisplayMember = "1"
        Me.cmb_NumberOfResults.FormattingEnabled = True
        Me.cmb_NumberOfResults.Items.AddRange(New Object() {"10", "20", "50"})
        Me.cmb_NumberOfResults.Location = New System.Drawing.Point(340, 33)
        Me.cmb_NumberOfResults.Name = "cmb_NumberOfResults"
        Me.cmb_NumberOfResults.Size = New System.Drawing.Size(51, 21)
        Me.cmb_NumberOfResults.TabIndex = 4
        Me.cmb_NumberOfResults.ValueMember = "1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Match"
        '
        'rdb_AnyWord
        '
        Me.rdb_AnyWord.AutoSize = True
        Me.rdb_AnyWord.Checked = True
        Me.rdb_AnyWord.Location = New System.Drawing.Point(62, 76)
        Me.rdb_AnyWord.Name = "rdb_AnyWord"
        Me.rdb_AnyWord.Size = New System.Drawing.Size(109, 17)
        Me.rdb_AnyWord.TabIndex = 6
        Me.rdb_AnyWord.TabStop = True
        Me.rdb_AnyWord.Text = "Any search words"
        Me.rdb_AnyWord.UseVisualStyleBackColor = True
        '
        'rdb_AllWord
        '
        Me.rdb_AllWord.AutoSize = True
        Me.rdb_AllWord.Location = New System.Drawing.Point(187, 76)
        Me.rdb_AllWord.Name = "rdb_AllWord"
        Me.rdb_AllWord.Size = New System.Drawing.Size(102, 17)
        Me.rdb_AllWord.TabIndex = 7
        Me.rdb_AllWord.Text = "All search words"
        Me.rdb_AllWord.UseVisualStyleBackColor = True
        '
        'btn_ValtaRixWebSite
        '
        Me.btn_ValtaRixWebSite.Location = New System.Drawing.Point(601, 14)
        Me.btn_ValtaRixWebSite.Name = "btn_ValtaRixWebSite"
        Me.btn_ValtaRixWebSite.Size = New System.Drawing.Size(105, 24)
        Me.btn_ValtaRixWebSite.TabIndex = 8
        Me.btn_ValtaRixWebSite.Text = "Valtarix website"
        Me.btn_ValtaRixWebSite.UseVisualStyleBackColor = True
        '
        'btn_About
        '
        Me.btn_About.Location = New System.Drawing.Point(601, 44)
        Me.btn_About.Name = "btn_About"
        Me.btn_About.Size = New System.Drawing.Size(105, 24)
        Me.btn_About.TabIndex = 9
        Me.btn_About.Text = "About"
        Me.btn_About.UseVisualStyleBackColor = True
        '
        'btn_Exit
        '
        Me.btn_Exit.Location = New System.Drawing.Point(601, 77)
        Me.btn_Exit.Name = "btn_Exit"
        Me.btn_Exit.Size = New System.Drawing.Size(105, 24)
        Me.btn_Exit.TabIndex = 10
        Me.btn_Exit.Text = "Exit"
        Me.btn_Exit.UseVisualStyleBackColor = True
        '
        'wbr_Search
        '
        Me.wbr_Search.Location = New System.Drawing.Point(13, 24)
        Me.wbr_Search.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbr_Search.Name = "wbr_Search"
        Me.wbr_Search.Size = New System.Drawing.Size(666, 497)
        Me.wbr_Search.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.wbr_Search)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 118)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(694, 540)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search results"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(718, 670)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btn_Exit)
        Me.Controls.Add(Me.btn_About)
        Me.Controls.Add(Me.btn_ValtaRixWebSite)
        Me.Controls.Add(Me.rdb_AllWord)
        Me.Controls.Add(Me.rdb_AnyWord)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmb_NumberOfResults)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_SeachWords)
        Me.Controls.Add(Me.btn_Seach)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Main"
        Me.Text = "Zoom CGI Front End Demo"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_Seach As System.Windows.Forms.Button
    Friend WithEvents txt_SeachWords As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmb_NumberOfResults As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rdb_AnyWord As System.Windows.Forms.RadioButton
    Friend WithEvents rdb_AllWord As System.Windows.Forms.RadioButton
    Friend WithEvents btn_ValtaRixWebSite As System.Windows.Forms.Button
    Friend WithEvents btn_About As System.Windows.Forms.Button
    Friend WithEvents btn_Exit As System.Windows.Forms.Button
    Friend WithEvents wbr_Search As System.Windows.Forms.WebBrowser
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

End Class
