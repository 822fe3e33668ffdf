''' <summary>
''' Defines the nested shape of an order-details transaction: a Transaction holds a token, an event
''' name that defaults to "orderdetails", and a properties object. That properties object groups
''' restaurant, customer and order-header data with lists of taxes, discounts and order items, and
''' each item carries its own list of add-ons. Every string starts empty, every number starts at
''' zero, and every nested object or list is created when its parent is. A newly constructed
''' Transaction therefore already has its whole tree with no Nothing members, and callers only fill
''' in values or add list entries.
''' </summary>
Public Class Melvario
    Public Class Transaction
        Public Property token As String = String.Empty
        Public Property properties As New PropertiesClass
        ''' <summary>
        ''' The brackets escape the Visual Basic keyword Event, so the property's actual name is
        ''' event, not [event].
        ''' </summary>
        Public Property [event] As String = "orderdetails"
        Public Class PropertiesClass
            Public Property Restaurant As New RestaurantClass
            Public Property Customer As New CustomerClass
            Public Property Order As New OrderClass
            ''' <summary>
            ''' Tax, Discount and OrderItem start as empty lists rather than Nothing, so callers can
            ''' call Add on them directly without creating the list first.
            ''' </summary>
            Public Property Tax As New List(Of TaxClass)
            Public Property Discount As New List(Of DiscountClass)
            Public Property OrderItem As New List(Of OrderItemClass)

            Public Class RestaurantClass
                Public Property res_name As String = String.Empty
                Public Property address As String = String.Empty
                Public Property contact_information As String = String.Empty
                Public Property restID As String = String.Empty
            End Class

            Public Class CustomerClass
                Public Property name As String = String.Empty
                Public Property address As String = String.Empty
                Public Property phone As String = String.Empty
            End Class

            Public Class OrderClass
                Public Property orderID As String = String.Empty
                Public Property delivery_charges As Double = 0
                ''' <summary>
                ''' order_type and sub_order_type both default to "Delivery", order_from to "POS"
                ''' and status to "Success", so an order that never sets them still carries these
                ''' values.
                ''' </summary>
                Public Property order_type As String = "Delivery"
                Public Property payment_type As String = String.Empty
                Public Property Customer_invoice_id As String = String.Empty
                Public Property table_no As String = String.Empty
                ''' <summary>
                ''' no_of_persons is a Double like the other numeric fields here, so fractional
                ''' values are not rejected by the type.
                ''' </summary>
                Public Property no_of_persons As Double = 0
                Public Property discount_total As Double = 0
                Public Property tax_total As Double = 0
                ''' <summary>
                ''' round_off is held as a string, while every other amount in the order header is a
                ''' Double.
                ''' </summary>
                Public Property round_off As String = String.Empty
                Public Property core_total As Double = 0
                Public Property total As Double = 0
                Public Property created_on As String = String.Empty
                Public Property order_from As String = "POS"
                Public Property order_from_id As String = String.Empty

                Public Property sub_order_type As String = "Delivery"
                Public Property packaging_charge As Double = 0
                Public Property status As String = "Success"
                Public Property comment As String = String.Empty
            End Class

            ''' <summary>
            ''' TaxClass and DiscountClass have the same four members (title, type, rate and
            ''' amount), so code filling one can follow the same pattern for the other.
            ''' </summary>
            Public Class TaxClass
                Public Property title As String = String.Empty
                Public Property type As String = String.Empty
                Public Property rate As Double = 0
                Public Property amount As Double = 0
            End Class

            Public Class DiscountClass
                Public Property title As String = String.Empty
                Public Property type As String = String.Empty
                Public Property rate As Double = 0
                Public Property amount As Double = 0
            End Class

            Public Class OrderItemClass
                Public Property name As String = String.Empty
                Public Property itemid As String = String.Empty
                Public Property itemcode As String = String.Empty
                Public Property vendoritemcode As String = String.Empty
                Public Property specialnotes As String = String.Empty
                Public Property price As Double = 0
                Public Property quantity As Double = 0
                Public Property total As Double = 0
                Public Property category_name As String = String.Empty
                Public Property sap_code As String = String.Empty
                Public Property discount As Double = 0
                ''' <summary>
                ''' Each item's add-ons start as an empty list, so an item with no add-ons still has
                ''' a usable, empty collection.
                ''' </summary>
                Public Property addon As New List(Of AddOnClass)
                Public Class AddOnClass
                    Public Property Group_name As String = String.Empty
                    Public Property Name As String = String.Empty
                    Public Property Price As Double = 0
                    ''' <summary>
                    ''' An add-on's Quantity is a string, unlike the item-level quantity, which is a
                    ''' Double.
                    ''' </summary>
                    Public Property Quantity As String = String.Empty
                    Public Property Sap_code As String = String.Empty
                End Class
            End Class
        End Class
    End Class

End Class
