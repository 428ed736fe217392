Imports System.Drawing
Imports GARNELIA.WIN.Reporting

Namespace Reporting
''' <summary>
''' The images are built for the requested size, and progress is reported through progressInfo.
''' </summary>
Public Interface ISlaveRuntimeGraphGenerator

    ''' <summary> Liefert Images für einen <see cref="ISlaveRuntimeReport" />. </summary>
    Function GetImages(size As Size, progressInfo As IProgress) As Image()

End Interface
End Namespace
