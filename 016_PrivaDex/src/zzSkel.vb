Friend Class clsEmDed
End Class
Friend Class clsEmInc
End Class
Friend Class clsEmIncArray
Inherits ArrayList
End Class
Friend Class clsEmLv
End Class
Friend Class clsEmDD
End Class
Friend Class clsEmEd
End Class
Friend Class clsRcCmp
End Class
Friend Class clsRcTax
End Class
Friend Class clsRcDD
End Class
