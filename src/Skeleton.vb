' Temporary declaration skeleton: each class here is replaced by its real file.

