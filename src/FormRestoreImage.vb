''' <summary>
''' Asks how a disk image is written back to the card: bit by bit, or adapted to the card's size
''' with the disk geometry that the new layout uses.
''' </summary>
Friend Class FormRestoreImage
    Private mSelectedRestoreMethod As RestoreMethodEnum
    Private mForcedDiskGeometry As eoiForcedUsedDiskGeometry

    ''' <summary>
    ''' AdaptSize is EOI_RestoreDiskImageAdaptSize: the volumes are copied out and installed again
    ''' onto partitions that fill the card.
    ''' </summary>
    Public Enum RestoreMethodEnum
        BitByBit = 0
        AdaptSize = 1
    End Enum

    Public ReadOnly Property SelectedRestoreMethod() As RestoreMethodEnum
        Get
            Return mSelectedRestoreMethod
        End Get
    End Property

    Public ReadOnly Property ForcedDiskGeometry() As eoiForcedUsedDiskGeometry
        Get
            Return mForcedDiskGeometry
        End Get
    End Property

    Private Sub RadioButtonAdaptSize_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonAdaptSize.CheckedChanged
        GroupBoxDiskGeometry.Enabled = RadioButtonAdaptSize.Checked
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        If RadioButtonAdaptSize.Checked Then
            mSelectedRestoreMethod = RestoreMethodEnum.AdaptSize
        Else
            mSelectedRestoreMethod = RestoreMethodEnum.BitByBit
        End If
        If RadioButtonGeometryWindows.Checked Then
            mForcedDiskGeometry = eoiForcedUsedDiskGeometry.Windows
        Else
            mForcedDiskGeometry = eoiForcedUsedDiskGeometry.EOI
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
