Option Strict On
Option Explicit On
Option Infer On

Imports Garrofen.Business.Contracts
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Data.Repositories
Imports Garrofen.Models
Imports Garrofen.Models.Interfaces
Imports Garrofen.ReserveringsProgramma.Services
Imports Garrofen.Shared
Imports Garrofen.Shared.Services

Imports ServiceStack

Imports Z.EntityFramework.Plus

Namespace Controllers

    Partial Public Class AccommodatieLijstController
        Inherits Observable(Of List(Of Accommodatie), ViewUpdateArgs)

    End Class


End Namespace
