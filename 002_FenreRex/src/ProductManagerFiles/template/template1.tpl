Catalogue player template placeholder: the player it stands for is not rebuilt.
