''' <summary>
''' Holds nested data classes that form a report tree with four levels: category, group, item and
''' store. Each node carries its own list of per-size figures next to a list of its children. The
''' classes only store data. None of them computes, sums or validates anything, so a parent's
''' per-size figures agree with its children only if whoever fills the tree makes them agree. A
''' separate small class pairs an Id with a BranchName. All members are plain properties over
''' private fields with non-null defaults.
''' </summary>
Public Class LiftingModel

''' <summary>
''' Root node of the tree, identified by the ManufCode and ManufName strings, with groups below it
''' in GroupDetails.
''' </summary>
Public Class WineStoreLiftingCategaryReport
        Private _manufName As String = String.Empty
        Private _manufCode As String = String.Empty
        ''' <summary>
        ''' Starts as an empty list rather than Nothing, so callers can Add to a fresh instance
        ''' straight away; the same holds for every list field in these classes.
        ''' </summary>
        Private _sizeWiseQty As New List(Of WineStoreLiftingSizeReport)
        Private _groupDetails As New List(Of WineStoreLiftingGroupReport)
        Public Property ManufName As String
            Get
                Return _manufName
            End Get
            Set(value As String)
                _manufName = value
            End Set
        End Property
        Public Property ManufCode As String
            Get
                Return _manufCode
            End Get
            Set(value As String)
                _manufCode = value
            End Set
        End Property
        Public Property SizeWiseQty As List(Of WineStoreLiftingSizeReport)
            Get
                Return _sizeWiseQty
            End Get
            Set(value As List(Of WineStoreLiftingSizeReport))
                ' The setter keeps the caller's list reference, so later changes to that list show
                ' through this property; assigning Nothing drops the empty-list default and
                ' readers must then handle Nothing.
                _sizeWiseQty = value
            End Set
        End Property
        Public Property GroupDetails As List(Of WineStoreLiftingGroupReport)
            Get
                Return _groupDetails
            End Get
            Set(value As List(Of WineStoreLiftingGroupReport))
                _groupDetails = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Second level of the tree, held in a category's GroupDetails; it repeats the size-wise list
    ''' so each group can carry its own per-size figures.
    ''' </summary>
    Public Class WineStoreLiftingGroupReport
        Private _groupName As String = String.Empty
        Private _groupCode As String = String.Empty
        Private _sizeWiseQty As New List(Of WineStoreLiftingSizeReport)
        ''' <summary>
        ''' The group's SizeWiseQty is stored separately from these items and is never recomputed
        ''' from them here.
        ''' </summary>
        Private _itemDetails As New List(Of WineStoreLiftingItemReport)
        Public Property GroupName As String
            Get
                Return _groupName
            End Get
            Set(value As String)
                _groupName = value
            End Set
        End Property
        Public Property GroupCode As String
            Get
                Return _groupCode
            End Get
            Set(value As String)
                _groupCode = value
            End Set
        End Property
        Public Property SizeWiseQty As List(Of WineStoreLiftingSizeReport)
            Get
                Return _sizeWiseQty
            End Get
            Set(value As List(Of WineStoreLiftingSizeReport))
                _sizeWiseQty = value
            End Set
        End Property
        Public Property ItemDetails As List(Of WineStoreLiftingItemReport)
            Get
                Return _itemDetails
            End Get
            Set(value As List(Of WineStoreLiftingItemReport))
                _itemDetails = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Third level, held in a group's ItemDetails; its StoreDetails list breaks the item down by
    ''' store.
    ''' </summary>
    Public Class WineStoreLiftingItemReport
        Private _itemName As String = String.Empty
        Private _itemCode As String = String.Empty
        Private _sizeWiseQty As New List(Of WineStoreLiftingSizeReport)
        ''' <summary>
        ''' Child list of stores for this item; List keeps insertion order, so stores appear in the
        ''' order they were added.
        ''' </summary>
        Private _storeDetails As New List(Of WineStoreLiftingStoreReport)
        Public Property ItemName As String
            Get
                Return _itemName
            End Get
            Set(value As String)
                _itemName = value
            End Set
        End Property
        Public Property ItemCode As String
            Get
                Return _itemCode
            End Get
            Set(value As String)
                _itemCode = value
            End Set
        End Property
        Public Property SizeWiseQty As List(Of WineStoreLiftingSizeReport)
            Get
                Return _sizeWiseQty
            End Get
            Set(value As List(Of WineStoreLiftingSizeReport))
                _sizeWiseQty = value
            End Set
        End Property
        Public Property StoreDetails As List(Of WineStoreLiftingStoreReport)
            Get
                Return _storeDetails
            End Get
            Set(value As List(Of WineStoreLiftingStoreReport))
                _storeDetails = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Leaf of the tree: a store has per-size figures but no child list.
    ''' </summary>
    Public Class WineStoreLiftingStoreReport
        Private _storeName As String = String.Empty
        Private _storeCode As String = String.Empty
        Private _sizeWiseQty As New List(Of WineStoreLiftingSizeReport)
        Public Property SizeWiseQty As List(Of WineStoreLiftingSizeReport)
            Get
                Return _sizeWiseQty
            End Get
            Set(value As List(Of WineStoreLiftingSizeReport))
                _sizeWiseQty = value
            End Set
        End Property

        Public Property StoreName As String
            Get
                Return _storeName
            End Get
            Set(value As String)
                _storeName = value
            End Set
        End Property

        Public Property StoreCode As String
            Get
                Return _storeCode
            End Get
            Set(value As String)
                _storeCode = value
            End Set
        End Property

    End Class
    ''' <summary>
    ''' One row of per-size figures used at every level; Size is free-form text, so nothing ties
    ''' rows at different levels together except equal Size strings.
    ''' </summary>
    Public Class WineStoreLiftingSizeReport
        Private _size As String = String.Empty
        ''' <summary>
        ''' Qty and Ltr default to 0.0 and are set independently; no code here converts Qty into Ltr
        ''' or checks that either value is non-negative.
        ''' </summary>
        Private _qty As Double = 0.0
        Private _ltr As Double = 0.0

        Public Property Size As String
            Get
                Return _size
            End Get
            Set(value As String)
                _size = value
            End Set
        End Property

        Public Property Qty As Double
            Get
                Return _qty
            End Get
            Set(value As Double)
                _qty = value
            End Set
        End Property
        Public Property Ltr As Double
            Get
                Return _ltr
            End Get
            Set(value As Double)
                _ltr = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Standalone pair of Id and BranchName strings, both defaulting to empty; no class in the
    ''' report tree refers to it.
    ''' </summary>
    Public Class CompIdandBranchNames
        Private _id As String = String.Empty
        Private _branchName As String = String.Empty

        Public Property Id As String
            Get
                Return _id
            End Get
            Set(value As String)
                _id = value
            End Set
        End Property

        Public Property BranchName As String
            Get
                Return _branchName
            End Get
            Set(value As String)
                _branchName = value
            End Set
        End Property
    End Class

End Class
