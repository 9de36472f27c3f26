Imports System.Data.SqlClient

Partial Public Class FRMVEPACK
    Inherits FRM__CHIL

    ''' <summary>
    ''' Returns True only when the entity is both created and initialized successfully.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean

        oMenu = Menu
        oApp = oMenu.App

        oCallParams = Param

        ' An empty company name falls back to the application's current company.
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If
        GctlTipoDoc = ""

        InitializeComponent()
		' Read after InitializeComponent, so the designed size becomes the floor and the window
		' cannot be shrunk below its layout.
		MinimumSize = Size

        ' Richiesta la creazione di un'istanza al direttore
        Dim strClasseEntity As String = ""
        Dim objClasseEntity As Object = Nothing
        ' On failure, whatever strClasseEntity holds is shown between pipes in the error, and the
        ' form reports False.
        If CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BNVEPACK", "BEVEPACK", objClasseEntity, strClasseEntity) = False Then
            oApp.MsgBoxErr(oApp.Tr(Me, 128589409211093750, "ERRORE in fase di creazione Entity:" & vbCrLf & "|" & strClasseEntity & "|"))
            Return False
        Else
            ' Creo l'istanza dell'Entity
            oClePack = CType(objClasseEntity, CLEVEPACK)

            ' Aggancio l'evento di ritorno da parte del server, non devo fare niente in caso di Remoting, ma è necessario agganciarlo lo stesso
            AddHandler oClePack.RemoteEvent, AddressOf GestisciEventiEntity

            ' *** Attenzione *** 
            ' La DLL esterna non deve condividere i controlli con la DLL principale (infatti non dovrà passare riferimenti ai controlli della MASCHERA)

            ' Devo fare così perchè l'Entity deve conoscere il nome della ditta in tutte le transazioni (letture scritture, ecc.)
            ' non devo fare quindi l'INIT della classe DOPO l'apertura della ditta corrente

            ' Inizializzo l'Entity dopo l'apertura della Ditta x avere tutte le condizioni aperte (statiche e dinamiche)
            bRemoting = Menu.Remoting("BNVEPACK", strRemoteServer, strRemotePort)
            If oClePack.Init(oApp, NTSScript, oMenu.oCleComm, "TESTPAC", bRemoting, strRemoteServer, strRemotePort) = False Then
                Return False
            Else
                Return True
            End If
        End If

    End Function

End Class
