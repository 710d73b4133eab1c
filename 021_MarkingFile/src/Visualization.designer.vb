Partial Class Visualization
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents mnuAddPicture As System.Windows.Forms.MenuItem
    Friend WithEvents OpenPictureDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuPictureProperties As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDeletePicture As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomX2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomX4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPicture As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDisplayBlocksNumber As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRotate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRotate0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRotate90 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRotate180 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRotate270 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomX1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUndo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRedo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHistoric As System.Windows.Forms.MenuItem
End Class
