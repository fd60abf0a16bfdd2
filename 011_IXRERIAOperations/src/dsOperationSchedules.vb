Partial Class dsOperationSchedules
End Class
