<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tb_Version = New System.Windows.Forms.TextBox()
        Me.tb_Path = New System.Windows.Forms.TextBox()
        Me.btn_Clearcache = New System.Windows.Forms.Button()
        Me.lbl_Count = New System.Windows.Forms.Label()
        Me.btn_Open = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(397, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(135, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Installierte Outlook-Version:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Cache-Pfad:"
        '
        'tb_Version
        '
        Me.tb_Version.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_Version.Location = New System.Drawing.Point(538, 11)
        Me.tb_Version.Name = "tb_Version"
        Me.tb_Version.ReadOnly = True
        Me.tb_Version.Size = New System.Drawing.Size(100, 22)
        Me.tb_Version.TabIndex = 2
        Me.tb_Version.Text = "xxxx"
        Me.tb_Version.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tb_Path
        '
        Me.tb_Path.Location = New System.Drawing.Point(15, 39)
        Me.tb_Path.Name = "tb_Path"
        Me.tb_Path.ReadOnly = True
        Me.tb_Path.Size = New System.Drawing.Size(590, 20)
        Me.tb_Path.TabIndex = 3
        '
        'btn_Clearcache
        '
        Me.btn_Clearcache.Location = New System.Drawing.Point(254, 82)
        Me.btn_Clearcache.Name = "btn_Clearcache"
        Me.btn_Clearcache.Size = New System.Drawing.Size(122, 23)
        Me.btn_Clearcache.TabIndex = 4
        Me.btn_Clearcache.Text = "Cache leeren"
        Me.btn_Clearcache.UseVisualStyleBackColor = True
        '
        'lbl_Count
        '
        Me.lbl_Count.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Count.Location = New System.Drawing.Point(348, 62)
        Me.lbl_Count.Name = "lbl_Count"
        Me.lbl_Count.Size = New System.Drawing.Size(290, 18)
        Me.lbl_Count.TabIndex = 5
        Me.lbl_Count.Text = "..."
        Me.lbl_Count.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btn_Open
        '
        Me.btn_Open.Image = CType(resources.GetObject("btn_Open.Image"), System.Drawing.Image)
        Me.btn_Open.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.btn_Open.Location = New System.Drawing.Point(611, 35)
        Me.btn_Open.Name = "btn_Open"
        Me.btn_Open.Size = New System.Drawing.Size(27, 27)
        Me.btn_Open.TabIndex = 6
        Me.btn_Open.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(644, 117)
        Me.Controls.Add(Me.btn_Open)
        Me.Controls.Add(Me.lbl_Count)
        Me.Controls.Add(Me.btn_Clearcache)
        Me.Controls.Add(Me.tb_Path)
        Me.Controls.Add(Me.tb_Version)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CleanOutlookCache"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tb_Version As System.Windows.Forms.TextBox
    Friend WithEvents tb_Path As System.Windows.Forms.TextBox
    Friend WithEvents btn_Clearcache As System.Windows.Forms.Button
    Friend WithEvents lbl_Count As System.Windows.Forms.Label
    Friend WithEvents btn_Open As System.Windows.Forms.Button
End Class
