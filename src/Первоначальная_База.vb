''' <summary>
''' The hidden form that holds the catalogue grids: Первоначальная's Load binds DataGridView1-8 to
''' the SQLite tables (LEPPRO Проект, Каталог, Опора, Стойка, Провод; KVL Каталог, Кабель, Траншея);
''' DataGridView11/21/31/41/51 hold the rows of an imported base that Первоначальная_настройки merges.
''' </summary>
Public Class Первоначальная_База
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DataGridView1 to 8 hold the local tables that BAZA updates and saves. BAZA reaches them
    ''' through this form's default instance, which is why they are Friend.
    ''' </summary>
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents DataGridView3 As DataGridView
    Friend WithEvents DataGridView4 As DataGridView
    Friend WithEvents DataGridView5 As DataGridView
    Friend WithEvents DataGridView6 As DataGridView
    Friend WithEvents DataGridView7 As DataGridView
    Friend WithEvents DataGridView8 As DataGridView
    ''' <summary>
    ''' DataGridView11, 21, 31, 41 and 51 are only read by BAZA, and their row counts add up to its
    ''' progress bar maximum.
    ''' </summary>
    Friend WithEvents DataGridView11 As DataGridView
    Friend WithEvents DataGridView21 As DataGridView
    Friend WithEvents DataGridView31 As DataGridView
    Friend WithEvents DataGridView41 As DataGridView
    Friend WithEvents DataGridView51 As DataGridView

    ''' <summary>
    ''' The thirteen grids are created in code with no columns defined here, so the column indices
    ''' BAZA relies on come from the data source bound to each grid.
    ''' </summary>
    Public Sub New()
        Me.SuspendLayout()
        ' AllowUserToAddRows is False on every grid so that Rows.Count counts only data rows. BAZA
        ' takes the last row's column 0 plus one as a new id, and the blank new-row placeholder
        ' would otherwise be that last row.
        DataGridView1 = New DataGridView() With {.Name = "DataGridView1", .AllowUserToAddRows = False, .Dock = DockStyle.Top}
        DataGridView2 = New DataGridView() With {.Name = "DataGridView2", .AllowUserToAddRows = False, .Dock = DockStyle.Top}
        DataGridView3 = New DataGridView() With {.Name = "DataGridView3", .AllowUserToAddRows = False, .Dock = DockStyle.Top}
        DataGridView4 = New DataGridView() With {.Name = "DataGridView4", .AllowUserToAddRows = False, .Dock = DockStyle.Top}
        DataGridView5 = New DataGridView() With {.Name = "DataGridView5", .AllowUserToAddRows = False, .Dock = DockStyle.Top}
        DataGridView6 = New DataGridView() With {.Name = "DataGridView6", .AllowUserToAddRows = False, .Dock = DockStyle.Top}
        DataGridView7 = New DataGridView() With {.Name = "DataGridView7", .AllowUserToAddRows = False, .Dock = DockStyle.Top}
        DataGridView8 = New DataGridView() With {.Name = "DataGridView8", .AllowUserToAddRows = False, .Dock = DockStyle.Top}
        DataGridView11 = New DataGridView() With {.Name = "DataGridView11", .AllowUserToAddRows = False, .Dock = DockStyle.Top}
        DataGridView21 = New DataGridView() With {.Name = "DataGridView21", .AllowUserToAddRows = False, .Dock = DockStyle.Top}
        DataGridView31 = New DataGridView() With {.Name = "DataGridView31", .AllowUserToAddRows = False, .Dock = DockStyle.Top}
        DataGridView41 = New DataGridView() With {.Name = "DataGridView41", .AllowUserToAddRows = False, .Dock = DockStyle.Top}
        DataGridView51 = New DataGridView() With {.Name = "DataGridView51", .AllowUserToAddRows = False, .Dock = DockStyle.Top}
        Me.Controls.AddRange(New Control() {DataGridView1, DataGridView2, DataGridView3, DataGridView4, DataGridView5, DataGridView6, DataGridView7, DataGridView8, DataGridView11, DataGridView21, DataGridView31, DataGridView41, DataGridView51})
        Me.ShowInTaskbar = False
        Me.Text = "Первоначальная_База"
        ' ResumeLayout(False) ends the suspension begun above without forcing an immediate layout
        ' pass.
        Me.ResumeLayout(False)
    End Sub
End Class
